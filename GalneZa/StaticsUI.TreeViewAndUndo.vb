' Keeps the project explorer tree, the selection highlight and the property tabs in step with the
' statics data model, and runs undo and redo by swapping whole DataModel instances. The add and
' remove handlers react to DataModel events by mapping an object's type to one root node of the
' tree, while UpdateTreeView rebuilds every root from the model's lists after undo or redo
' replaces DataModel. SaveUndoModel pushes the result of CloneModel onto UndoModels and empties
' RedoModels. Undo only runs while more than one model is stacked, so the first one pushed is
' never popped. Several public methods re-enter themselves on the UI thread through Invoke when a
' worker thread calls them.
Imports JalmeTra
Imports JalmeTra.clsUINode
Imports JalmeTra.clsUIMember
Imports JalmeTra.clsUIObject
Imports JalmeTra.clsUILoad
Imports JalmeTra.clsUIMember.clsUIEndReleaseModel
Imports ZenneVan.clsMath
Imports JalmeTra.clsUISupport
Imports JalmeTra.clsUISupport.clsUISupportPosition
Imports System.Threading
Imports BrimevioFileIO
Imports JalmeTra.clsUIJoint
Imports JalmeTra.clsUIColumnFooting


Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer

    Private Sub tvwNodeSelect(Optional ByVal Node As Object = Nothing, Optional ByVal MultiSelect As Boolean = False)
        ' In multi-select mode, clicking a node that is already highlighted deselects it, unless
        ' it is the only selected node, and returns either way so it is not added twice.
        If MultiSelect Then
            ' Node is typed Object, so BackColor is reached by late binding and cast back to Color
            ' for the comparison.
            If CType(Node.BackColor, Color) = SystemColors.Highlight Then
                If SelectedNodes.Count > 1 Then
                    SelectedNodes.RemoveNode(Node)
                End If
                Exit Sub
            End If
        Else
            ' Single selection drops every earlier highlight before the new node is marked.
            SelectedNodes.RemoveSelected()
        End If
        ' Passing Nothing therefore just clears the selection.
        If Not Node Is Nothing Then
            Node.BackColor = SystemColors.Highlight
            Node.ForeColor = SystemColors.HighlightText
            SelectedNodes.Add(Node)
        End If
    End Sub

    Private Sub RemoveSelectedObjects()
        oGDIView.SelectedObjects.Clear()
        SelectedNodes.RemoveSelected()

        If TabControl_Element.TabPages.Count > 1 Then
            ' ToList takes a copy of the page collection, so pages can be removed inside the loop
            ' without breaking the enumeration.
            For Each TabPage As TabPage In TabControl_Element.TabPages.Cast(Of TabPage).ToList()
                ' The Properties page is kept as is, the Statics page is kept but emptied, and
                ' every other page is removed and disposed.
                Select Case TabPage.Name
                    Case Is = "TabPage_Properties" : Continue For
                    Case Is = "TabPage_Statics" : TabPage.Controls.Clear()
                    Case Else : TabControl_Element.TabPages.Remove(TabPage)
                        TabPage.Controls.Clear()
                        TabPage.Dispose()
                End Select
            Next
        End If

        ShowEmptyPropertiesTab()
    End Sub

    Private Sub addToTreeView(ByRef objectToAdd As JalmeTra.clsUIObject) Handles DataModel.objectAdded
        Dim oRoot As TreeNode = Nothing
        Dim RootName As String = Nothing

        ' Column footings share the member root, so members and footings appear in one branch.
        If TypeOf objectToAdd Is clsUINode Then
            RootName = nodeNode
        ElseIf TypeOf objectToAdd Is clsUIMember Then
            RootName = memberNode
        ElseIf TypeOf objectToAdd Is clsUIColumnFooting Then
            RootName = memberNode
        ElseIf TypeOf objectToAdd Is clsUILoad Then
            RootName = loadNode
        ElseIf TypeOf objectToAdd Is clsUISupport Then
            RootName = supportNode
        End If

        oRoot = TreeView_ProjectExplorer.Nodes.Item(RootName)

        oRoot.Nodes.Add(objectToAdd.TreeNode)

        ' Expanding only when the first child arrives leaves a root the user has collapsed alone
        ' on later additions.
        If oRoot.Nodes.Count = 1 Then
            oRoot.Expand()
        End If
    End Sub

    Private Sub deleteFromTreeView(ByRef objectToDelete As JalmeTra.clsUIObject) Handles DataModel.objectRemoved
        Dim RootName As String = Nothing

        ' Maps the object type to its root in the same way addToTreeView does, then detaches the
        ' object's own TreeNode from that root.
        If TypeOf objectToDelete Is clsUINode Then
            RootName = nodeNode
        ElseIf TypeOf objectToDelete Is clsUIMember Then
            RootName = memberNode
        ElseIf TypeOf objectToDelete Is clsUILoad Then
            RootName = loadNode
        ElseIf TypeOf objectToDelete Is clsUISupport Then
            RootName = supportNode
        End If

        TreeView_ProjectExplorer.Nodes.Item(RootName).Nodes.Remove(objectToDelete.TreeNode)
    End Sub

    ''' <summary>
    ''' Bulk-removal events from the model clear a whole root in one step instead of one object at a
    ''' time.
    ''' </summary>
    Private Sub removeNodesFromTreeView() Handles DataModel.nodesRemoved
        TreeView_ProjectExplorer.Nodes.Item(nodeNode).Nodes.Clear()
    End Sub

    Private Sub removeLoadsFromTreeView() Handles DataModel.loadsRemoved
        TreeView_ProjectExplorer.Nodes.Item(loadNode).Nodes.Clear()
    End Sub

    Private Sub removeMembersFromTreeView() Handles DataModel.membersRemoved
        TreeView_ProjectExplorer.Nodes.Item(memberNode).Nodes.Clear()
    End Sub

    Private Sub removeSupportsFromTreeView() Handles DataModel.supportsRemoved
        TreeView_ProjectExplorer.Nodes.Item(supportNode).Nodes.Clear()
    End Sub

    Private Sub HideTreeView()
        TreeView_ProjectExplorer.Hide()
    End Sub

    Private Sub ShowTreeView()
        TreeView_ProjectExplorer.Show()
    End Sub

    Public Sub SaveUndoModel()
        ' Called from a worker thread, the method re-invokes itself on the control's thread;
        ' Invoke blocks until that call finishes.
        If MainToolbar.InvokeRequired Then
            Dim i As New SaveModelDelegate(AddressOf SaveUndoModel)
            Invoke(i, New Object() {})
        Else
            UndoModels.Push(DataModel.CloneModel)
            ' Any new saved state makes the redo history obsolete, so it is discarded and Redo is
            ' disabled.
            RedoModels.Clear()

            Me.RedoToolStripMenuItem.Enabled = False

            ' With one entry Undo stays disabled, because the undo handler needs at least two
            ' entries. For example, after the first save the count is 1 and the button is off;
            ' after the second it is 2 and the button is on.
            If UndoModels.Count = 1 Then
                Me.UndoToolStripMenuItem.Enabled = False
            Else
                Me.UndoToolStripMenuItem.Enabled = True
            End If
        End If
    End Sub

    Private Sub UpdateTreeView()
        ' BeginUpdate and EndUpdate suppress repainting while every root is emptied and refilled.
        TreeView_ProjectExplorer.BeginUpdate()

        For Each Root As TreeNode In TreeView_ProjectExplorer.Nodes
            Root.Nodes.Clear()
        Next

        Dim oRoot As TreeNode = Nothing

        ' Members, column footings and joints are all listed under the member root.
        oRoot = TreeView_ProjectExplorer.Nodes.Item(memberNode)
        For Each oMember In DataModel.MemberList
            oRoot.Nodes.Add(oMember.TreeNode)
            ' Each text is reset from Name, so names in the restored model are shown even if the
            ' TreeNode carried older text.
            oMember.TreeNode.Text = oMember.Name
            oRoot.Expand()
        Next

        For Each oFooting In DataModel.ColumnFootingList
            oRoot.Nodes.Add(oFooting.TreeNode)
            oFooting.TreeNode.Text = oFooting.Name
            oRoot.Expand()
        Next

        For Each oJoint In DataModel.JointList
            oRoot.Nodes.Add(oJoint.TreeNode)
            oJoint.TreeNode.Text = oJoint.Name
            oRoot.Expand()
        Next

        oRoot = TreeView_ProjectExplorer.Nodes.Item(nodeNode)
        For Each oNode In DataModel.NodeList
            oRoot.Nodes.Add(oNode.TreeNode)
            oNode.TreeNode.Text = oNode.Name
            oRoot.Expand()
        Next

        oRoot = TreeView_ProjectExplorer.Nodes.Item(loadNode)
        For Each oLoad In DataModel.LoadList
            oRoot.Nodes.Add(oLoad.TreeNode)
            oLoad.TreeNode.Text = oLoad.Name
            oRoot.Expand()
        Next

        oRoot = TreeView_ProjectExplorer.Nodes.Item(supportNode)
        For Each oSupport In DataModel.SupportList
            oRoot.Nodes.Add(oSupport.TreeNode)
            oSupport.TreeNode.Text = oSupport.Name
            oRoot.Expand()
        Next

        TreeView_ProjectExplorer.EndUpdate()
    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        If UndoModels.Count > 1 Then
            ' The current selection is cleared before DataModel is replaced.
            SelectObject(Nothing, False)
            ' The current state goes onto the redo stack before the undo stack is popped, so Redo
            ' can return to it.
            RedoModels.Push(DataModel.CloneModel)
            Me.RedoToolStripMenuItem.Enabled = True

            DataModel = Nothing
            DataModel = UndoModels.Pop
            ' DesignCode keeps its own reference to a load list, so it is pointed at the list of
            ' the model just restored.
            DesignCode.LoadList = DataModel.LoadList

            ' Replacing DataModel raises no add or remove events, so the tree is rebuilt from the
            ' new model's lists.
            UpdateTreeView()
            UpdateModel(False)

            If UndoModels.Count = 1 Then
                Me.UndoToolStripMenuItem.Enabled = False
            End If
        End If
    End Sub

    Private Sub RedoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        If RedoModels.Count > 0 Then
            ' Redo mirrors undo: the current state goes back onto the undo stack before the redo
            ' stack is popped.
            UndoModels.Push(DataModel.CloneModel)

            DataModel = Nothing
            DataModel = RedoModels.Pop
            DesignCode.LoadList = DataModel.LoadList

            UpdateTreeView()
            UpdateModel(False)

            ' After a redo the undo stack holds at least two models, so Undo can be enabled again.
            If UndoModels.Count > 1 Then
                Me.UndoToolStripMenuItem.Enabled = True
            End If

            If RedoModels.Count = 0 Then
                Me.RedoToolStripMenuItem.Enabled = False
            End If
        Else
            ' An empty redo stack only resyncs the menu item.
            Me.RedoToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub ColumnFootingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not ofrmAddColumnFooting.Visible Then
            ' RequestAddNewColumnFooting runs on a background thread so the click handler returns
            ' at once. IsBackground keeps that thread from holding the process open on exit.
            Dim oThread As New Thread(AddressOf RequestAddNewColumnFooting)
            oThread.IsBackground = True
            oThread.Name = "AddFooting"
            oThread.Start()
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not ofrmAddColumnFooting.Visible Then
            Dim oThread As New Thread(AddressOf RequestAddNewColumnFooting)
            oThread.IsBackground = True
            oThread.Name = "AddFooting"
            oThread.Start()
        End If
    End Sub

    Private Sub PropertiesWindowActiveTabChanged() Handles TabControl_Element.MouseClick
        ' Records which properties tab is active after a mouse click on the tab control.
        PropertiesFormActiveTabIndex = TabControl_Element.SelectedIndex
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSupport.Click
        ' The dialogs are shown only when hidden, so repeated clicks reuse the open form.
        If Not ofrmAddSupport.Visible Then
            ofrmAddSupport.Show()
        End If
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFooting.Click
        If Not ofrmAddColumnFooting.Visible Then
            ofrmAddColumnFooting.Show()
        End If
    End Sub

    Public Sub RefreshView()
        ' RefreshView and ZoomContents follow the same pattern as SaveUndoModel, re-invoking
        ' themselves on the UI thread when needed.
        If oGDIView.InvokeRequired Then
            Dim obj As New RefreshViewDelegate(AddressOf RefreshView)
            Invoke(obj)
        Else
            oGDIView.Refresh()
        End If
    End Sub

    Public Sub ZoomContents()
        If oGDIView.InvokeRequired Then
            Dim obj As New ZoomContentsDelegate(AddressOf ZoomContents)
            Invoke(obj)
        Else
            oGDIView.ZoomContents()
        End If
    End Sub

    Private Sub ToolStripButtonMainMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonMainMenu.Click
        ' ShowMainMenu and CloseModule are delegates invoked here. CloseModule receives this
        ' control, so the handler knows which module to close.
        ShowMainMenu.Invoke()
    End Sub

    Private Sub ToolStripButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        CloseModule.Invoke(Me)
    End Sub

    Private Sub ToolStripButtonView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonView.Click
        If Not ofrmView.Visible Then
            ' Results are refreshed before the view form appears, so it does not open with stale
            ' values.
            ofrmView.UpdateResults()
            ofrmView.Show()
        End If
    End Sub

    Private Sub AddTrussJointToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddTrussJointToolStripMenuItem.Click
        If Not ofrmAddTrussJoint.Visible Then
            ofrmAddTrussJoint.Show()
            ' Load fills the member lists only on the first show; a later show refills them here.
            ofrmAddTrussJoint.UpdateMemberSelectionList()
        End If
    End Sub

    Public Sub CloseDialogs()
        ' The dialogs are hidden, not closed, so the same instances stay available for the Visible
        ' checks and later Show calls.
        ofrmAddColumnFooting.Hide()
        ofrmAddContinuousTrapezoidalLoad.Hide()
        ofrmAddForceOnMember.Hide()
        ofrmAddMember.Hide()
        ofrmAddSupport.Hide()
        ofrmAddTrussJoint.Hide()
        ofrmCopyMove.Hide()
        ofrmView.Hide()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CopyMove()
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DeleteSelectedObjects()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The Finally block makes sure the base Dispose still runs if disposing the component
            ' container throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
