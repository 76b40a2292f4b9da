#Region "Imports"

Imports JalmeTra

#End Region

''' <summary>
''' Control for Working with the properties from the UIObjects.
''' </summary>
''' <remarks></remarks>
Public Class PropertiesSupport


#Region "Properties and Variables"
    Private _oSelectedUIObjects As List(Of clsUIObject)

    ''' <summary>
    ''' Get/Set the objects which status is selected.
    ''' </summary>
    ''' <value></value>
    ''' <returns>The selected UIObjects.</returns>
    ''' <remarks></remarks>
    Public Property SelectedUIObjects() As List(Of clsUIObject)
        Get
            Return _oSelectedUIObjects
        End Get
        Set(ByVal Value As List(Of clsUIObject))
            ' Keeps the caller's list, so the handlers below change the same support objects the
            ' caller holds.
            _oSelectedUIObjects = Value
        End Set
    End Property

    'SISTEMA
    Private _oUIControl As Object = Nothing
    ''' <summary>
    ''' Get/Set the UIControl which control works with.(Used to modify
    ''' the UIObject associated to the treeview control.)
    ''' </summary>
    ''' <value></value>
    ''' <returns>The UIControl</returns>
    ''' <remarks></remarks>
    Public Property UIControl() As StaticsUI
        Get
            ' The control is stored as Object and cast back here on every read.
            Return CType(_oUIControl, StaticsUI)
        End Get
        Set(ByVal Value As StaticsUI)
            _oUIControl = Value
        End Set
    End Property

    'FLAGS
    ''' <summary>
    ''' If the selection state has more than one UIObject.
    ''' </summary>
    ''' <remarks></remarks>
    Private MultipleSelected As Boolean = False
    ''' <summary>
    ''' Index of the node of the selected support in the node list.
    ''' </summary>
    ''' <remarks></remarks>
    Private NodeIndex As Long = 0
    ''' <summary>
    ''' Release checkbox that raised the last change.
    ''' </summary>
    ''' <remarks></remarks>
    Private ChangedReleaseBox As CheckBox = Nothing
    ''' <summary>
    ''' Flag for allowing the update of the model when controls are changed.
    ''' ByDesign UIControler can set it to false when it is catching an event
    ''' that can modify a value(TreeNode Selection) and we don not want to loop
    ''' that event again.
    ''' </summary>
    ''' <remarks></remarks>
    Public AllowUpdate As Boolean = True

#End Region

    ''' <summary>
    ''' Updates Form controls using the information of the Selected UIObject
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateForm()
        'We set the language from the UIControls
        Me.UpdateLanguage()

        'Set the selected UI object properties
        If Not _oSelectedUIObjects Is Nothing Then

            ' Turns off writing to the model while the controls are filled, because setting
            ' Checked, DataSource and SelectedIndex raises the change handlers below. It is set
            ' back to True only after every control has been filled.
            Me.AllowUpdate = False
            Me.MultipleSelected = False
            ' An empty list counts as a single selection, and Item(0) below needs at least one
            ' object that is a clsUISupport.
            If _oSelectedUIObjects.Count > 1 Then
                Me.MultipleSelected = True
            End If
            If Me.MultipleSelected = False Then
                'There is only one UIObject
                Dim VariableUISupport As clsUISupport
                VariableUISupport = CType(_oSelectedUIObjects.Item(0), clsUISupport)
                Me.TextBoxName.Text = VariableUISupport.Name
            Else
                'More than one UIObject is selected(Leave fields empty)
                Me.TextBoxName.Text = ""
            End If

            ' Runs before the node list, and both run while AllowUpdate is False.
            Me.setReleaseCheckBoxes()

            Me.UpdateNodeSelectionList()

            Me.AllowUpdate = True
        End If

    End Sub

    ''' <summary>
    ''' Updates the forms language using the array of strings programed
    '''in the language.xml file located into the bin folder.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateLanguage()
        'Statitc Controls
        Me.Label_Support.Text = Me.UIControl.oLanguage.GiveLine(38)
        ' The numbers 38 to 41 are positions in the language file, so these labels change if its
        ' lines are reordered.
        Me.GroupBox_Location.Text = Me.UIControl.oLanguage.GiveLine(39)
        Me.Label_Node.Text = Me.UIControl.oLanguage.GiveLine(40)
        Me.GroupBox_RotationsTranslations.Text = Me.UIControl.oLanguage.GiveLine(41)
    End Sub

    ''' <summary>
    ''' Fills the checkboxes from the Support's fixations
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setReleaseCheckBoxes()
        ' With several supports selected every box shows unchecked. Toggling one box then writes
        ' only that box's state to every selected support.
        If Me.MultipleSelected = False Then

            Dim aRelease As Integer() = New Integer(5) {}
            Dim aFixations As Integer() = New Integer(5) {}
            Dim oSelectedSupport As clsUISupport
            oSelectedSupport = CType(Me._oSelectedUIObjects(0), clsUISupport)

            ' The CheckBox_U* boxes carry the T* properties: UX holds TX, UY holds TY and UZ holds
            ' TZ.
            Me.CheckBox_UX.Checked = oSelectedSupport.TX
            Me.CheckBox_UY.Checked = oSelectedSupport.TY
            Me.CheckBox_UZ.Checked = oSelectedSupport.TZ
            Me.CheckBox_RX.Checked = oSelectedSupport.RX
            Me.CheckBox_RY.Checked = oSelectedSupport.RY
            Me.CheckBox_RZ.Checked = oSelectedSupport.RZ
        Else
            Me.CheckBox_UX.Checked = False
            Me.CheckBox_UY.Checked = False
            Me.CheckBox_UZ.Checked = False
            Me.CheckBox_RX.Checked = False
            Me.CheckBox_RY.Checked = False
            Me.CheckBox_RZ.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Transforms Release information from boolean to integer.(Boolean-Mechanics)
    ''' </summary>
    ''' <param name="bState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BooleanToInteger(ByVal bState As Boolean) As Integer
        Dim nState As Integer

        ' True becomes 1 and False becomes 0.
        If bState = True Then
            nState = 1
        Else
            nState = 0
        End If

        Return nState
    End Function

    ''' <summary>
    '''Transforms Release information from integer to boolean.(Mechanics-Boolean)
    ''' </summary>
    ''' <param name="nState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IntegerToBoolean(ByVal nState As Integer) As Boolean
        Dim bState As Boolean

        ' Only exactly 1 gives True; 0, 2 and -1 all give False.
        If nState = 1 Then
            bState = True
        Else
            bState = False
        End If

        Return bState
    End Function

    ''' <summary>
    ''' Updates the Node selection list of a UIObject, with the nodes
    ''' included in the UIModel NodeList Object.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateNodeSelectionList()
        'We obtain the information of nodes.
        Dim sNodeList(UIControl.DataModel.NodeList.Count - 1) As String

        'We obtain the information of the object
        Dim oSelectedObject As clsUISupport

        'This form is only called when a Support is selected.
        oSelectedObject = CType(Me.SelectedUIObjects(0), clsUISupport)

        Dim nCounter As Integer = 0
        For Each oNode As clsUINode In Me.UIControl.DataModel.NodeList
            sNodeList(nCounter) = oNode.Name

            'Just select the node index if only one objet is selected.
            If Me.MultipleSelected = False Then
                ' Matches by reference, not by name. If no node matches, NodeIndex keeps its
                ' previous value, which starts at 0.
                If oNode Is oSelectedObject.Node Then
                    Me.NodeIndex = nCounter
                End If
            End If

            nCounter += 1
        Next

        ' A fresh BindingContext gives this combo its own currency manager for the new array.
        ' Assigning DataSource and SelectedIndex raises SelectedIndexChanged, which is harmless
        ' here only while AllowUpdate is False, as UpdateForm arranges.
        Me.ComboBox_Node.BindingContext = New BindingContext()
        ' The array is filled in NodeList order, so a combo index is also the NodeList position
        ' used when the node is changed.
        Me.ComboBox_Node.DataSource = sNodeList
        If Me.MultipleSelected = False Then
            'Set the current value to the node name
            Me.ComboBox_Node.SelectedIndex = CInt(Me.NodeIndex)
        Else
            'Set an empty value(Just informative)
            Me.ComboBox_Node.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Initializes the Control,calls for the update of the form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PropertiesSupport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.UpdateForm()
    End Sub

    Private Sub CheckBox_UX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_UX.CheckedChanged
        ' Skipped while UpdateForm is filling the controls, so loading a support does not write it
        ' back.
        If Me.AllowUpdate = True Then
            Me.ChangedReleaseBox = CType(sender, CheckBox)
            Me.SetReleases()
        End If
    End Sub

    Private Sub CheckBox_UY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_UY.CheckedChanged
        If Me.AllowUpdate = True Then
            Me.ChangedReleaseBox = CType(sender, CheckBox)
            Me.SetReleases()
        End If
    End Sub

    Private Sub CheckBox_UZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_UZ.CheckedChanged
        If Me.AllowUpdate = True Then
            Me.ChangedReleaseBox = CType(sender, CheckBox)
            Me.SetReleases()
        End If
    End Sub


    Private Sub CheckBox_RX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_RX.CheckedChanged
        If Me.AllowUpdate = True Then
            Me.ChangedReleaseBox = CType(sender, CheckBox)
            Me.SetReleases()
        End If
    End Sub


    Private Sub CheckBox_RY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_RY.CheckedChanged
        If Me.AllowUpdate = True Then
            Me.ChangedReleaseBox = CType(sender, CheckBox)
            Me.SetReleases()
        End If
    End Sub


    Private Sub CheckBox_RZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_RZ.CheckedChanged
        If Me.AllowUpdate = True Then
            Me.ChangedReleaseBox = CType(sender, CheckBox)
            Me.SetReleases()
        End If
    End Sub


    ''' <summary>
    ''' Gets the information in the fields for the release cases and transforms
    ''' this information in to data used by the Support UIObject
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetReleases()
        If Not Me.SelectedUIObjects Is Nothing Then
            'We update the multiple selected objects
            For Each oSelectedObject As clsUISupport In Me._oSelectedUIObjects
                ' With one support all six states are written; with several only the box that raised
                ' the change is written.
                If Not Me.MultipleSelected OrElse Me.ChangedReleaseBox Is Me.CheckBox_UX Then oSelectedObject.TX = Me.CheckBox_UX.Checked
                If Not Me.MultipleSelected OrElse Me.ChangedReleaseBox Is Me.CheckBox_UY Then oSelectedObject.TY = Me.CheckBox_UY.Checked
                If Not Me.MultipleSelected OrElse Me.ChangedReleaseBox Is Me.CheckBox_UZ Then oSelectedObject.TZ = Me.CheckBox_UZ.Checked
                If Not Me.MultipleSelected OrElse Me.ChangedReleaseBox Is Me.CheckBox_RX Then oSelectedObject.RX = Me.CheckBox_RX.Checked
                If Not Me.MultipleSelected OrElse Me.ChangedReleaseBox Is Me.CheckBox_RY Then oSelectedObject.RY = Me.CheckBox_RY.Checked
                If Not Me.MultipleSelected OrElse Me.ChangedReleaseBox Is Me.CheckBox_RZ Then oSelectedObject.RZ = Me.CheckBox_RZ.Checked
            Next
            Me.UIControl.UpdateModel(False)
        End If

    End Sub


    ''' <summary>
    ''' Updates the name from the UIObject if is different when
    ''' the textbox exits.(LeaveFocus)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.Leave
        If Me.AllowUpdate = True AndAlso Not (Me.MultipleSelected AndAlso Me.TextBoxName.Text = "") Then
            For Each UIObjectData As clsUISupport In Me.SelectedUIObjects
                If Not UIObjectData Is Nothing Then
                    'Checks if the value has really been changed.
                    If Me.TextBoxName.Text <> UIObjectData.Name Then
                        UIObjectData.Name = Me.TextBoxName.Text

                        'We also update the data from the TreeNode
                        UIObjectData.TreeNode.Name = Me.TextBoxName.Text
                        UIObjectData.TreeNode.Text = Me.TextBoxName.Text
                    End If
                End If
            Next

            Me.UIControl.UpdateModel(False)
        End If

    End Sub

    ''' <summary>
    ''' Updates the name of the UIObject if it is different when
    ''' the ENTER key is pressed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnKeyDownName(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxName.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = Keys.Enter Then
            Me.UIControl.SaveUndoModel()

            ' Unlike the Leave handler, this one ignores AllowUpdate and does not compare the old
            ' name or touch the TreeNode.
            For Each UIObjectData As clsUISupport In Me.SelectedUIObjects
                If Not UIObjectData Is Nothing Then
                    UIObjectData.Name = Me.TextBoxName.Text
                End If
            Next

            Me.UIControl.UpdateModel(False)
        End If

    End Sub

    ''' <summary>
    ''' Updates the node which the selected UIObject is recabled to.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ComboBox_Node_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Node.SelectedIndexChanged

        If Me.AllowUpdate = True Then
            For Each oUIObjectData As clsUISupport In Me.SelectedUIObjects
                ' Every selected support gets the same node, looked up by the combo index in
                ' NodeList order.
                oUIObjectData.Node = Me.UIControl.DataModel.NodeList.Item(Me.ComboBox_Node.SelectedIndex)
            Next

            Me.UIControl.UpdateModel(False)
        End If

    End Sub

End Class
