' Partial user-control code that finds model objects, drives tree-view selection and runs the
' analysis. Lookups scan DataModel lists, tree-node children or oModel.Elements, and each returns
' the first match it finds. The run-analysis handler clears results, updates the model and load
' combinations, and attaches supports, point loads and connecting members to each member. It then
' runs the linear analysis, computes beam and footing results and copies the maximum values into
' oGDIView. DataModel, oModel, DesignCode, oGDIView and ResultsAreValid are shared across all of
' these steps.
Imports JalmeTra
Imports PririTix
Imports ZenneVan

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

#Region "Constants"

#End Region

#Region "Public Variables"

#End Region

#Region "Private Variables"
#End Region

#Region "Public Properties"
    'selected item(s) - both UI and other output items can be selected

#End Region

#Region "Controls"
#End Region

#Region "Checking Names"
    ''' <summary>
    ''' Scans the load list and returns True at the first load whose name equals the given name, or
    ''' False when none matches, including when the list is empty.
    ''' </summary>
    Public Function CheckLoadName(ByVal Name As String) As Boolean
        For Each oLoad As clsUILoad In DataModel.LoadList
            If oLoad.Name = Name Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "Getting Objects"
    ''' <summary>
    ''' Each axis is tested on its own against DesignCode.GeometryTolerance, so the first node in
    ''' list order that passes all three tests is returned, not the nearest one. For example, with a
    ''' tolerance of 0.001, point (1, 2, 3) matches a node at (1.0005, 2, 3).
    ''' </summary>
    Public Function GetNodeWithPoint(ByVal oPoint As clsPoint3D) As clsUINode
        Dim oClosestNode As clsUINode
        For Each oClosestNode In DataModel.NodeList
            'is distance is acceptable
            If clsAccuracy.IsEqual(oClosestNode.x, oPoint.x, DesignCode.GeometryTolerance) = True AndAlso
           clsAccuracy.IsEqual(oClosestNode.y, oPoint.y, DesignCode.GeometryTolerance) = True AndAlso
           clsAccuracy.IsEqual(oClosestNode.z, oPoint.z, DesignCode.GeometryTolerance) = True Then


                Return oClosestNode
            End If
        Next


        ' Callers get Nothing when no node lies within tolerance and must check for it.
        Return Nothing

    End Function

    ''' <summary>
    ''' Walks the children of the support tree node and compares each support's Node by reference. A
    ''' different node object at the same coordinates will not match, and every child's UIObject is
    ''' taken to be a clsUISupport.
    ''' </summary>
    Private Function GetSupportWithNode(ByVal oNode As clsUINode) As clsUISupport
        Dim oSupport As clsUISupport, oTreeNode As clsUITreeNodeSupport

        For Each oTreeNode In TreeView_ProjectExplorer.Nodes.Item(supportNode).Nodes()
            oSupport = oTreeNode.UIObject

            If ReferenceEquals(oSupport.Node, oNode) = True Then
                Return oSupport
            End If
        Next
        Return Nothing
    End Function

    Private Function GetColumnFootingWithSupport(ByVal oSupport As clsUISupport) As clsUIColumnFooting
        Dim oColumnFooting As clsUIColumnFooting

        ' The member branch can hold other object types, so only column footings are tested, and
        ' they are matched to the support by reference.
        For Each oColumnTreeNode In TreeView_ProjectExplorer.Nodes.Item(memberNode).Nodes()
            If TypeOf oColumnTreeNode.UIObject Is clsUIColumnFooting Then
                oColumnFooting = oColumnTreeNode.UIObject
                If ReferenceEquals(oColumnFooting.Support, oSupport) = True Then
                    Return oColumnFooting
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Searches the analysis model's elements, not DataModel, and matches the name with
    ''' String.Equals, which is ordinal and case-sensitive.
    ''' </summary>
    Public Function GetNodePoint(ByVal szName As String) As clsPoint3D
        Dim oNode As clsNode = Nothing
        For Each oObject In oModel.Elements
            If TypeOf oObject Is clsNode Then
                oNode = CType(oObject, clsNode)
                If oNode.Name.Equals(szName) Then
                    Return oNode.Location
                End If
            End If
        Next

        ' A missing name returns the origin, so callers cannot tell an unknown node from one
        ' placed at (0, 0, 0).
        Return New clsPoint3D(0, 0, 0)
    End Function

    ''' <summary>
    ''' Ends snapping first and then clears the view's pending snap requests.
    ''' </summary>
    Public Sub CancelCommand()
        EndSnap()
        oGDIView.ResetSnapRequests()
    End Sub

    Private Sub TreeView_ProjectExplorer_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
        Handles TreeView_ProjectExplorer.AfterSelect

        ' Puts the clicked node back to the system colours, undoing any custom highlight, then
        ' repaints the view.
        e.Node.BackColor = SystemColors.Window
        e.Node.ForeColor = SystemColors.WindowText
        oGDIView.Refresh()
    End Sub

    ''' <summary>
    ''' Shades the chosen child of "Node_Views" light grey and resets every other view node to
    ''' white, so only one view looks active.
    ''' </summary>
    Private Sub SetSelectedViewImage(ByVal oSelected As TreeNode)
        Dim oTreeNode As TreeNode = TreeView_ProjectExplorer.Nodes("Node_Views")

        For Each oViewNode As TreeNode In oTreeNode.Nodes
            If oViewNode Is oSelected Then
                oViewNode.BackColor = Color.FromArgb(255, 225, 225, 225)
            Else
                oViewNode.BackColor = Color.White
            End If
        Next

        oTreeNode = Nothing
    End Sub

    Private Sub TreeView_ProjectExplorer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles TreeView_ProjectExplorer.MouseDown

        Dim oSelectedTreeNode As TreeNode = TreeView_ProjectExplorer.GetNodeAt(e.Location)

        If Not oSelectedTreeNode Is Nothing Then
            ' Clicking a category root such as members, nodes, loads or supports clears the
            ' selection and then adds every object of that category, since SelectObject is called
            ' with True.
            Select Case oSelectedTreeNode.Name
                Case memberNode
                    RemoveSelectedObjects()
                    Dim oObject As clsUIMember
                    For Each oObject In DataModel.MemberList
                        SelectObject(oObject.TreeNode, True)
                    Next
                Case nodeNode
                    RemoveSelectedObjects()
                    Dim oObject As clsUINode
                    For Each oObject In DataModel.NodeList
                        SelectObject(oObject.TreeNode, True)
                    Next
                Case loadNode
                    RemoveSelectedObjects()
                    Dim oObject As clsUILoad
                    For Each oObject In DataModel.LoadList
                        SelectObject(oObject.TreeNode, True)
                    Next
                Case supportNode
                    RemoveSelectedObjects()
                    Dim oObject As clsUISupport
                    For Each oObject In DataModel.SupportList
                        SelectObject(oObject.TreeNode, True)
                    Next

                Case Else
                    Dim bMultiSelectKeyPressed As Boolean = False
                    ' Each test compares the whole modifier state, so only a single Ctrl, Shift or
                    ' Alt key counts. Ctrl+Shift together equals none of them and gives a single
                    ' selection.
                    If Control.ModifierKeys = Keys.Control Or Control.ModifierKeys = Keys.Shift Or Control.ModifierKeys = Keys.Alt Then
                        bMultiSelectKeyPressed = True
                    End If
                    SelectObject(oSelectedTreeNode, bMultiSelectKeyPressed)
            End Select
        Else
            ' A click on empty tree space shows an empty properties tab but leaves the current
            ' selection alone.
            ShowEmptyPropertiesTab()
        End If
        oGDIView.Refresh()
    End Sub

    ''' <summary>
    ''' Builds a new work plane on every call and replaces the view's current one.
    ''' </summary>
    Public Sub Create2DView(ByVal eBasePlane As clsWorkPlane.BasePlanes, ByVal nElevation As Double, ByVal nGridSpacing As Double)

        Dim oplane As New clsWorkPlane
        oplane.BasePlane = eBasePlane
        oplane.Elevation = nElevation
        oplane.GridSpacing = nGridSpacing
        oGDIView.WorkPlane = oplane
    End Sub

#End Region

#Region "Support Commands"
    Private Sub ToolStripButton_AddSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Reuses the one form instance and shows it only when it is hidden.
        If ofrmAddSupport.Visible = False Then
            ofrmAddSupport.Show()
        End If

    End Sub

#End Region

#Region "Run Analysis"
    Public Sub SetResultsAvailability(ByVal bState As Boolean)
        ' When called off the UI thread, the method re-runs itself on the UI thread through
        ' Invoke, which waits for it to finish, so the control updates below always run on the
        ' thread that owns them.
        If Me.MainToolbar.InvokeRequired Then
            Dim d As New SetResultsAvailabilityDelegate(AddressOf SetResultsAvailability)
            Me.Invoke(d, New Object() {bState})
        Else
            ResultsAreValid = bState
            oGDIView.ResultsAreValid = bState
            If bState = True Then
                Me.ToolStripButton_Report.Visible = True
                ' Image index 1 marks valid results and index 0 marks results that are not
                ' available.
                Me.ToolStripButtonView.Image = Me.ImageListResults.Images(1)
                ofrmView.SetResultsAvailability(True)
            Else
                Me.ToolStripButton_Report.Visible = False
                Me.ToolStripButtonView.Image = Me.ImageListResults.Images(0)
                ofrmView.SetResultsAvailability(False)
            End If
            updateResultsButton()
        End If
    End Sub

    ''' <summary>
    ''' The order of steps matters. Results are invalidated first, so a failed run shows nothing
    ''' stale. Combinations are refreshed before the dropdown and the combination index are read.
    ''' Point loads and connectivity are attached before the analysis runs.
    ''' </summary>
    Private Sub ToolStripButton_RunAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_RunAnalysis.Click

        'remove previous analysis results
        SetResultsAvailability(False)

        UpdateModel(False)


        'add load combinations to design code
        DesignCode.RefreshLoadCombinations()

        'update the list of combination numbers
        RefreshLoadCombinationsDropdownList()
        'update combination numbers

        oGDIView.CombinationNumber = ofrmView.ComboBoxCombination.SelectedIndex


        'Add point loads on members
        AddPointLoadsToMembers()

        'run linear analysis
        Dim szError As String
        ' A non-empty string means the analysis failed. A message is shown and the handler returns
        ' with results still marked unavailable.
        szError = DesignCode.RunLinearAnalysis(oModel, DesignCode.UseWeakSprings)
        If szError <> "" Then
            Dim oMessageForm As New MessageForm()
            oMainForm.AddOwnedForm(oMessageForm)
            oMessageForm.Message = oLanguage.GiveLine(1227)
            oMessageForm.Show()
            Exit Sub
        End If
        'end linear analysis

        CalculateBeamMomentDistributions()
        CalculateBeamRebarDistributions()
        CalculateFootingInternalForces()

        ' Results become available only after the analysis succeeded and the beam and footing
        ' results have been computed.
        SetResultsAvailability(True)
        ' ReDim takes an upper bound, hence Length - 1; a source array of length 4 gives indices 0
        ' to 3. Each array is then replaced by the assignments that follow.
        ReDim oGDIView.MaximumGlobalAbsoluteDeformations(DesignCode.MaximumGlobalAbsoluteDeformations.Length - 1)
        ReDim oGDIView.MaxFxReaction(DesignCode.MaxFxReaction.Length - 1)
        ReDim oGDIView.MaxFyReaction(DesignCode.MaxFyReaction.Length - 1)
        ReDim oGDIView.MaxFzReaction(DesignCode.MaxFzReaction.Length - 1)
        ReDim oGDIView.MaxMxReaction(DesignCode.MaxMxReaction.Length - 1)
        ReDim oGDIView.MaxMyReaction(DesignCode.MaxMyReaction.Length - 1)
        ReDim oGDIView.MaxMzReaction(DesignCode.MaxMzReaction.Length - 1)

        oGDIView.MaximumGlobalAbsoluteDeformations = DesignCode.MaximumGlobalAbsoluteDeformations
        oGDIView.MaxFxReaction = DesignCode.MaxFxReaction
        oGDIView.MaxFyReaction = DesignCode.MaxFyReaction
        oGDIView.MaxFzReaction = DesignCode.MaxFzReaction
        oGDIView.MaxMxReaction = DesignCode.MaxMxReaction
        oGDIView.MaxMyReaction = DesignCode.MaxMyReaction
        oGDIView.MaxMzReaction = DesignCode.MaxMzReaction
        oGDIView.RefreshItems()
        oGDIView.Refresh()

        ' Runs only when exactly one object is selected. If the tab index stored in
        ' PropertiesFormActiveTabIndex no longer exists, the last tab is used instead; an index of
        ' 5 with 4 tabs selects tab 3.
        If Not SelectedUIObjects Is Nothing AndAlso SelectedUIObjects.Count = 1 Then
            ShowElementResults(SelectedUIObjects(0))
            ShowElementDesignTabs(SelectedUIObjects(0))
            If Me.TabControl_Element.TabCount >= PropertiesFormActiveTabIndex + 1 Then
                TabControl_Element.SelectTab(PropertiesFormActiveTabIndex)
            Else
                Me.TabControl_Element.SelectTab(TabControl_Element.TabCount - 1)
            End If

        End If

    End Sub

#End Region

#Region "Point Loads"

    ''' <summary>
    ''' Rebuilds each member's supports, point loads and connecting members from scratch. Clearing
    ''' them first keeps repeated runs from adding duplicates.
    ''' </summary>
    Public Sub AddPointLoadsToMembers()

        'clear the force on members collection
        For Each oMember As clsUIMember In DataModel.MemberList
            oMember.Supports.Clear()
            oMember.ForceOnMembers.Clear()
            oMember.ConnectingMembers.Clear()
        Next

        'iterate through all supports
        For Each oUIMember As clsUIMember In DataModel.MemberList
            For Each oUISupport As clsUISupport In DataModel.SupportList
                ' Intermediate nodes are matched to supports by Id, while start and end nodes are
                ' matched by reference.
                For Each oNode As clsNode In oUIMember.IntermediateNodes.Values
                    If oNode.Id = oUISupport.Node.Id Then
                        oUIMember.Supports.Add(oUISupport)
                    End If
                Next

                If ReferenceEquals(oUISupport.Node, oUIMember.StartNode) Then
                    oUIMember.Supports.Add(oUISupport)
                End If

                If ReferenceEquals(oUISupport.Node, oUIMember.EndNode) Then
                    oUIMember.Supports.Add(oUISupport)
                End If
            Next
        Next


        'iterate though all loads
        For Each oLoad In Me.DataModel.LoadList
            ' Only force-on-member loads are attached, each to the member it names. Other load
            ' types are skipped.
            If TypeOf oLoad Is clsUIForceOnMember Then
                Dim oPointLoad As clsUIForceOnMember = oLoad
                oPointLoad.Member.ForceOnMembers.Add(oPointLoad)
            End If
        Next

        For Each oUIMember As clsUIMember In DataModel.MemberList


            ' Adds every other member that starts or ends at one of this member's intermediate
            ' nodes.
            For Each oNode As clsNode In oUIMember.IntermediateNodes.Values
                For Each oConnectingMember As clsUIMember In DataModel.MemberList
                    If oConnectingMember Is oUIMember Then Continue For
                    If oConnectingMember.StartNode.Id = oNode.Id Then
                        oUIMember.ConnectingMembers.Add(oConnectingMember)
                    End If
                    If oConnectingMember.EndNode.Id = oNode.Id Then
                        oUIMember.ConnectingMembers.Add(oConnectingMember)
                    End If
                Next
            Next

            ' Each of the four end-to-end tests adds a member separately. A member running 2→1
            ' beside one running 1→2 passes two tests and is listed twice.
            For Each oConnectingMember As clsUIMember In DataModel.MemberList
                If oConnectingMember Is oUIMember Then Continue For

                If oConnectingMember.StartNode.Id = oUIMember.StartNode.Id Then
                    oUIMember.ConnectingMembers.Add(oConnectingMember)
                End If

                If oConnectingMember.EndNode.Id = oUIMember.EndNode.Id Then
                    oUIMember.ConnectingMembers.Add(oConnectingMember)
                End If

                If oConnectingMember.StartNode.Id = oUIMember.EndNode.Id Then
                    oUIMember.ConnectingMembers.Add(oConnectingMember)
                End If

                If oConnectingMember.EndNode.Id = oUIMember.StartNode.Id Then
                    oUIMember.ConnectingMembers.Add(oConnectingMember)
                End If
            Next
        Next
    End Sub

#End Region

#Region "Beam Results"
    ''' <summary>
    ''' One MomentFinder is reused for every beam. Its Beam is set before CalculateDistributions,
    ''' and the My and Mz distribution types are copied back onto that beam before the next beam is
    ''' processed.
    ''' </summary>
    Public Sub CalculateBeamMomentDistributions()
        Dim oMomentFinder As New MomentFinder
        Dim oBeam As clsBeam

        For Each oObject As Object In oModel.Elements
            If TypeOf oObject Is clsBeam Then
                oBeam = oObject
                oMomentFinder.Beam = oBeam
                oMomentFinder.CalculateDistributions(False)
                oBeam.MyDistributionTypes = oMomentFinder.MyDistributionTypes
                oBeam.MzDistributionTypes = oMomentFinder.MzDistributionTypes
            End If
        Next
    End Sub

#End Region

End Class
