''' <summary>
''' Shows the name and x, y, z coordinates of one selected node and writes edits back through the
''' StaticsUI control. UpdateForm fills the text boxes from the first selected object, and the Leave
''' and Enter-key handlers push changes back. Before changing a node, each handler saves an undo
''' snapshot, then asks the control to refresh the model. The public AllowUpdate flag and the
''' private MultipleSelected flag are shared state that every handler checks first. UIControl must
''' be set before the form loads, and SelectedUIObjects before edits are made.
''' </summary>
Public Class PropertiesNode

    Private _oSelectedUIObjects As List(Of JalmeTra.clsUIObject)
    ''' <summary>
    ''' Held as Object and cast back to StaticsUI by the UIControl property.
    ''' </summary>
    Private _oUIControl As Object = Nothing
    Private MultipleSelected As Boolean = False
    Public AllowUpdate As Boolean = True

    Public Property SelectedUIObjects() As List(Of JalmeTra.clsUIObject)

        Get
            Return Me._oSelectedUIObjects
        End Get
        Set(ByVal value As List(Of JalmeTra.clsUIObject))
            Me._oSelectedUIObjects = value
        End Set
    End Property
    Public Property UIControl() As StaticsUI
        Get
            Return CType(_oUIControl, StaticsUI)
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property

    Private Sub PropertiesNode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateForm()
    End Sub

    Public Sub UpdateForm()
        ' Runs before the null check, so UIControl must already be assigned even when nothing is
        ' selected.
        UpdateLanguage()
        If _oSelectedUIObjects Is Nothing Then
            Exit Sub
        Else
            ' Suspends the write-back handlers while the boxes are refilled, and turns them back
            ' on below.
            AllowUpdate = False
            MultipleSelected = False
            ' A count of 0 also counts as multiple, so an empty list blanks the fields instead of
            ' reading item 0.
            If _oSelectedUIObjects.Count <> 1 Then MultipleSelected = True
            If MultipleSelected = False Then
                ' The first object must actually be a clsUINode, or this cast throws.
                Dim oUINode As JalmeTra.clsUINode = CType(CObj(_oSelectedUIObjects.Item(0)), JalmeTra.clsUINode)
                TextBox_Name.Text = CType(oUINode, JalmeTra.clsUIObject).Name
                TextBox_x.Text = CType(oUINode.x, String)
                TextBox_y.Text = CType(oUINode.y, String)
                TextBox_z.Text = CType(oUINode.z, String)
            Else
                ' With no selected object or more than one, the fields are blanked rather than showing
                ' the first node.
                TextBox_Name.Text = ""
                TextBox_x.Text = ""
                TextBox_y.Text = ""
                TextBox_z.Text = ""
            End If
            AllowUpdate = True
        End If
    End Sub

    Public Sub UpdateLanguage()
        Label_Node.Text = UIControl.oLanguage.GiveLine(26)
        GroupBox_Location.Text = UIControl.oLanguage.GiveLine(27)
    End Sub

    Private Sub TextBoxName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Name.Leave
        If AllowUpdate = False Then Exit Sub
        ' With several objects selected, an empty name is ignored, but a typed name still renames
        ' only the first object.
        If MultipleSelected And TextBox_Name.Text = "" Then Exit Sub
        If SelectedUIObjects.Count = 0 Then Exit Sub
        If Not SelectedUIObjects(0) Is Nothing Then
            Dim oUINode As JalmeTra.clsUINode = CType(CObj(SelectedUIObjects(0)), JalmeTra.clsUINode)
            If TextBox_Name.Text = CType(oUINode, JalmeTra.clsUIObject).Name Then
                ' No need to update
            Else
                ' When CheckNodeName returns True, the new name is refused and the box goes back
                ' to the node's current name.
                If UIControl.CheckNodeName(TextBox_Name.Text) = True Then
                    TextBox_Name.Text = CType(oUINode, JalmeTra.clsUIObject).Name
                Else
                    ' The snapshot is taken before the rename, so undo brings back the old name.
                    UIControl.SaveUndoModel()
                    CType(oUINode, JalmeTra.clsUIObject).Name = TextBox_Name.Text
                End If
            End If
        End If
        ' Refreshes the model on every Leave that passes the guards, even when the name was
        ' unchanged.
        UIControl.UpdateModel(False)
    End Sub

    Private Sub OnKeyDownName(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Name.KeyDown
        ' Keys.Enter and Keys.Return have the same value, so either test matches the same key.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' Not applies to the whole comparison, so this reads as "AllowUpdate is True".
            If Not AllowUpdate = False Then
                If SelectedUIObjects.Count <> 0 Then
                    If Not SelectedUIObjects(0) Is Nothing Then
                        Dim oUINode As JalmeTra.clsUINode = CType(CObj(SelectedUIObjects(0)), JalmeTra.clsUINode)
                        If TextBox_Name.Text = CType(oUINode, JalmeTra.clsUIObject).Name Then
                            ' No need to update
                        Else
                            If UIControl.CheckNodeName(TextBox_Name.Text) = True Then
                                TextBox_Name.Text = CType(oUINode, JalmeTra.clsUIObject).Name
                            Else
                                UIControl.SaveUndoModel()
                                CType(oUINode, JalmeTra.clsUIObject).Name = TextBox_Name.Text
                            End If
                        End If
                    End If
                    UIControl.UpdateModel(False)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' One handler serves all three coordinate boxes, because MoveNode reads x, y and z together.
    ''' </summary>
    Private Sub TextBox_x_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_x.Leave, TextBox_y.Leave, TextBox_z.Leave
        If AllowUpdate = False Then Exit Sub
        If MultipleSelected Then Exit Sub
        If SelectedUIObjects.Count = 0 Then Exit Sub
        If Not SelectedUIObjects(0) Is Nothing Then
            ' The undo snapshot is saved even if MoveNode later finds that the coordinates have
            ' not changed.
            UIControl.SaveUndoModel()
            Dim oUINode As JalmeTra.clsUINode = CType(CObj(SelectedUIObjects(0)), JalmeTra.clsUINode)
            MoveNode(oUINode)
        End If
    End Sub

    Private Sub OnKeyDownX(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_x.KeyDown, TextBox_y.KeyDown, TextBox_z.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            If Not AllowUpdate = False And Not MultipleSelected Then
                If SelectedUIObjects.Count <> 0 Then
                    If Not SelectedUIObjects(0) Is Nothing Then
                        UIControl.SaveUndoModel()
                        Dim oUINode As JalmeTra.clsUINode = CType(CObj(SelectedUIObjects(0)), JalmeTra.clsUINode)
                        MoveNode(oUINode)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Parses all three boxes into a point and moves the node only if some coordinate differs. For
    ''' example, a node at (1, 2, 3) with the boxes reading 1, 2 and 5 moves to (1, 2, 5), while
    ''' boxes reading 1, 2 and 3 cause no move.
    ''' </summary>
    Private Sub MoveNode(ByVal oUINode As JalmeTra.clsUINode)

        Dim oPoint As ZenneVan.clsPoint3D = New ZenneVan.clsPoint3D
        oPoint.x = ZenneVan.clsTextConversion.StringToDouble(TextBox_x.Text.ToString)
        oPoint.y = ZenneVan.clsTextConversion.StringToDouble(TextBox_y.Text.ToString)
        oPoint.z = ZenneVan.clsTextConversion.StringToDouble(TextBox_z.Text.ToString)
        '------------------------------------------------------------
        If oUINode.x = oPoint.x And oUINode.y = oPoint.y And oUINode.z = oPoint.z Then
            ' No need to update
        Else
            UIControl.MoveNode(oPoint, oUINode)
        End If
        ' Called whether or not the node moved.
        UIControl.UpdateModel(False)
    End Sub

End Class
