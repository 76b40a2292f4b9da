' Edits one or more force-on-member loads in a property panel. UpdateForm copies the selected
' loads into the text boxes and combo boxes. Each control's handler writes the edited value back
' into every selected load and then calls UIControl.UpdateModel(False). AllowUpdate switches
' between these two directions: the refresh methods clear it while they set control values, so the
' change events those assignments raise do not write back into the model. With several loads
' selected the fields start blank and a blank field is not applied, so only the fields the user
' fills in change all loads at once.
Imports JalmeTra
Imports ZenneVan

Public Class PropertiesForceOnMember

#Region " Variables "
    ''' <summary>
    ''' The loads being edited. Every handler converts each entry to clsUIForceOnMember, and item 0
    ''' is the one shown when a single load is selected.
    ''' </summary>
    Private _oSelectedUIObjects As List(Of clsUIObject)
    Private _oUIControl As StaticsUI = Nothing
    ''' <summary>
    ''' When False, the change handlers ignore control events. The refresh methods clear it around
    ''' their own assignments to controls.
    ''' </summary>
    Public AllowUpdate As Boolean = True
    ''' <summary>
    ''' Stays False until the form's Load event, so UpdateLanguage rebuilds the coordinate-system
    ''' list only after the form has loaded.
    ''' </summary>
    Public AllowComboBoxUpdate As Boolean = False
    ''' <summary>
    ''' True when more than one load is selected. UpdateForm recomputes it, and the refresh methods
    ''' and the Leave handlers read it.
    ''' </summary>
    Private MultipleSelected As Boolean = False
    ''' <summary>
    ''' Position in MemberList of the single selected load's member, found by reference in
    ''' UpdateMemberSelectionList. It is kept between calls, so if no member matches, the previous
    ''' value is reused.
    ''' </summary>
    Private MemberIndex As Long = 0
    ''' <summary>
    ''' Position in DesignCode.LoadCases of the single selected load's case. It is kept between
    ''' calls in the same way as MemberIndex.
    ''' </summary>
    Private CaseIndex As Long = 0
#End Region

#Region " Properties "
    Public Property SelectedUIObjects() As List(Of clsUIObject)
        Get
            Return Me._oSelectedUIObjects
        End Get
        Set(ByVal Value As List(Of clsUIObject))
            Me._oSelectedUIObjects = Value
        End Set
    End Property

    Public Property UIControl() As StaticsUI
        Get
            Return Me._oUIControl
        End Get
        Set(ByVal Value As StaticsUI)
            Me._oUIControl = Value
        End Set
    End Property

#End Region

#Region " Form Generic "

    Private Sub PropertiesNodalForce_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Enabling this before UpdateForm lets UpdateLanguage rebuild the coordinate-system items
        ' now that the form exists.
        Me.AllowComboBoxUpdate = True
        Me.UpdateForm()
    End Sub

    Public Sub UpdateForm()
        ' With no selection there is nothing to show, so the controls keep their previous values.
        If Me._oSelectedUIObjects Is Nothing Then Exit Sub
        Me.UpdateLanguage()
        ' Cleared for the whole refresh, so the Text and SelectedIndex assignments here and in the
        ' three list updates below do not fire handlers that would write back into the loads.
        Me.AllowUpdate = False
        Me.MultipleSelected = False
        Dim NodalForce As clsUIForceOnMember
        ' One selected load shows its own values. Two or more set MultipleSelected and blank the
        ' fields, since the loads may differ.
        If Me._oSelectedUIObjects.Count > 1 Then Me.MultipleSelected = True

        If Not Me.MultipleSelected Then
            ' Implicit conversion to clsUIForceOnMember; the first selected object is expected to
            ' be of that type.
            NodalForce = Me.SelectedUIObjects.Item(0)
            Me.TextBox_Name.Text = NodalForce.Name
            Me.TextBox_Fx.Text = NodalForce.FX
            Me.TextBox_Fy.Text = NodalForce.FY
            Me.TextBox_Fz.Text = NodalForce.FZ

            Me.TextBox_Mx.Text = NodalForce.MX
            Me.TextBox_My.Text = NodalForce.MY
            Me.TextBox_Mz.Text = NodalForce.MZ

            Me.TextBox_Location.Text = NodalForce.Position

            ' Uppercase axis letters mark the global system and lowercase letters mark the others.
            ' ComboBox_CoordinateSystem_SelectedIndexChanged applies the same two label sets when
            ' the user changes the system.
            If NodalForce.CoordinateSystem = clsLoad.LoadCoordinateSystems.global Then
                Me.LabelFX.Text = "fX"
                Me.LabelFY.Text = "fY"
                Me.LabelFZ.Text = "fZ"

                Me.LabelMX.Text = "MX"
                Me.LabelMY.Text = "MY"
                Me.LabelMZ.Text = "MZ"
            Else
                Me.LabelFX.Text = "fx"
                Me.LabelFY.Text = "fy"
                Me.LabelFZ.Text = "fz"

                Me.LabelMX.Text = "Mx"
                Me.LabelMY.Text = "My"
                Me.LabelMZ.Text = "Mz"
            End If
        Else
            ' A blank field is the signal the Leave handlers use to leave each load's own value
            ' untouched.
            Me.TextBox_Name.Text = ""
            Me.TextBox_Fx.Text = ""
            Me.TextBox_Fy.Text = ""
            Me.TextBox_Fz.Text = ""

            Me.TextBox_Mx.Text = ""
            Me.TextBox_My.Text = ""
            Me.TextBox_Mz.Text = ""

            Me.TextBox_Location.Text = ""
        End If

        ' MultipleSelected must already be set here, because all three methods read it.
        Me.UpdateComboBox_CoordinateSystem()
        Me.UpdateMemberSelectionList()
        Me.UpdateCaseSelectionList()

        ' Re-enabled only after every control holds the new values, so later user edits are
        ' applied.
        Me.AllowUpdate = True
    End Sub

    ''' <summary>
    ''' Sets the fixed captions from the language table held by UIControl; each number is a line
    ''' number passed to GiveLine.
    ''' </summary>
    Public Sub UpdateLanguage()
        Me.Label_MemberForce.Text = Me.UIControl.oLanguage.GiveLine(118)
        Me.GroupBox_Location.Text = Me.UIControl.oLanguage.GiveLine(119)
        Me.Label_Member.Text = Me.UIControl.oLanguage.GiveLine(120)
        Me.Label_Location.Text = Me.UIControl.oLanguage.GiveLine(121)
        Me.GroupBox_LoadValues.Text = Me.UIControl.oLanguage.GiveLine(122)
        Me.Label_CoordinateSystem.Text = Me.UIControl.oLanguage.GiveLine(123)
        Me.GroupBox_LoadCase.Text = Me.UIControl.oLanguage.GiveLine(124)
        Me.Label_Case.Text = Me.UIControl.oLanguage.GiveLine(125)

        ' Before Load this is False, and the combo is left for UpdateForm to fill. Item 0 is read,
        ' so at least one selected object must exist.
        If Me.AllowComboBoxUpdate Then
            If (TypeOf Me.SelectedUIObjects(0) Is clsUIForceOnMember) Then
                Me.UpdateComboBox_CoordinateSystem()
            End If
        End If
    End Sub

    Public Sub UpdateComboBox_CoordinateSystem()
        ' Rebuilds the items in the current language, one per entry of
        ' clsLoad.CoordinateSystemNames, so an item's index matches the CoordinateSystem value
        ' selected below.
        Me.ComboBox_CoordinateSystem.Items.Clear()
        For Each lineNumber As Integer In clsLoad.CoordinateSystemNames
            Me.ComboBox_CoordinateSystem.Items.Add(Me.UIControl.oLanguage.GiveLine(lineNumber))
        Next

        ' The previous flag is saved and restored rather than set to True, so a call from inside
        ' UpdateForm does not re-enable updates early.
        Dim bAllowUpdate As Boolean
        bAllowUpdate = Me.AllowUpdate
        Me.AllowUpdate = False
        If Me.MultipleSelected = False Then
            Dim oLoad As clsUIForceOnMember = Me.SelectedUIObjects(0)
            ' Setting SelectedIndex raises SelectedIndexChanged. With AllowUpdate False, that
            ' handler only swaps the axis labels.
            Me.ComboBox_CoordinateSystem.SelectedIndex = oLoad.CoordinateSystem
        Else
            ' -1 shows no selection, since the loads may use different systems.
            Me.ComboBox_CoordinateSystem.SelectedIndex = -1
        End If

        Me.AllowUpdate = bAllowUpdate
    End Sub

    Public Sub UpdateMemberSelectionList()
        ' Sized to the member count; with no members this is an empty array and the loop does
        ' nothing.
        Dim itemSelectionList() As String = New String(Me.UIControl.DataModel.MemberList.Count - 1) {}
        ' Item 0 is read even with several loads selected, but it is only compared when
        ' MultipleSelected is False.
        Dim oLoad As clsUIForceOnMember = Me.SelectedUIObjects(0)
        Dim iCounter As Integer = 0

        '' We add the items to the form
        For Each member As clsUIMember In Me.UIControl.DataModel.MemberList
            itemSelectionList(iCounter) = member.Name
            ' we set the index if one of the loads is that member (only for single selection)
            If Me.MultipleSelected = False AndAlso ReferenceEquals(member, oLoad.Member) Then
                Me.MemberIndex = iCounter
            End If
            iCounter = iCounter + 1
        Next

        ' A fresh BindingContext gives the combo its own currency manager, so its position is not
        ' shared with other controls bound through the form's context.
        Me.ComboBox_Member.BindingContext = New System.Windows.Forms.BindingContext
        ' Assigning DataSource can raise SelectedIndexChanged. This method does not clear
        ' AllowUpdate itself and relies on UpdateForm having done so.
        Me.ComboBox_Member.DataSource = itemSelectionList

        '' we set the index since the binding seems to loose it
        If Me.MultipleSelected = False Then
            ' For example, if the load's member is the third entry of MemberList, MemberIndex is 2
            ' and that name is selected.
            Me.ComboBox_Member.SelectedIndex = Me.MemberIndex
        Else
            Me.ComboBox_Member.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Finds the selected load's case position in DesignCode.LoadCases, rebinds the case names from
    ''' GetLoadCasesString and reselects that position. The position found in LoadCases is used as
    ''' an index into the string list, so both must list the cases in the same order.
    ''' </summary>
    Public Sub UpdateCaseSelectionList()
        Dim tmpAllowUpdate As Boolean
        tmpAllowUpdate = Me.AllowUpdate
        ' Saved and restored as in UpdateComboBox_CoordinateSystem, so this method can also be
        ' called on its own without the rebind writing a case into the loads.
        Me.AllowUpdate = False

        '' First we need to find the index for the case 
        If Me.SelectedUIObjects IsNot Nothing AndAlso TypeOf Me.SelectedUIObjects(0) Is clsUIForceOnMember Then
            Dim oLoad As clsUIForceOnMember = Me.SelectedUIObjects(0)
            Dim iCounter As Integer = 0
            ' We look for the case and increment the index
            For Each oObject As clsLoadCase In Me.UIControl.DesignCode.LoadCases
                ' Compared by reference, so a case that is equal in value but is a different
                ' object does not match.
                If ReferenceEquals(oObject, oLoad.LoadCase) Then
                    ' case found
                    Me.CaseIndex = iCounter
                End If
                iCounter = iCounter + 1
            Next
        End If

        Me.ComboBox_LoadCase.BindingContext = New BindingContext
        Me.ComboBox_LoadCase.DataSource = Me.UIControl.DesignCode.GetLoadCasesString()

        '' we set the index since the binding seems to loose it
        If Me.MultipleSelected = False Then
            Me.ComboBox_LoadCase.SelectedIndex = Me.CaseIndex
        Else
            Me.ComboBox_LoadCase.SelectedIndex = -1
        End If
        Me.AllowUpdate = tmpAllowUpdate
    End Sub

    ''' <summary>
    ''' Handles Leave despite its name. It applies the name to every selected load and to that
    ''' load's tree node, but skips a blank entry when several loads are selected so their names are
    ''' kept.
    ''' </summary>
    Private Sub TextBox_Name_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Name.Leave
        If Me.AllowUpdate = True AndAlso Not (Me.MultipleSelected AndAlso Me.TextBox_Name.Text = "") Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                ' Implicit conversion to clsUIForceOnMember; a Nothing entry stays Nothing and is
                ' skipped by the check below.
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oObject.Name = Me.TextBox_Name.Text
                    ' Here the tree node's Name and Text follow the load name; the Enter handler
                    ' sets only the object name.
                    oLoad.TreeNode.Name = Me.TextBox_Name.Text
                    oLoad.TreeNode.Text = Me.TextBox_Name.Text
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Enter saves an undo step and applies the value without checking AllowUpdate. Leave saves
    ''' no undo step.
    ''' </summary>
    Private Sub OnKeyDownName(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Name.KeyDown
        ' Keys.Enter and Keys.Return have the same value, so both tests match the same key.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' The undo snapshot is taken before any load changes, so an undo returns to the values
            ' from before this edit.
            Me.UIControl.SaveUndoModel()
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oObject.Name = Me.TextBox_Name.Text
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' On Leave, parses the text with clsTextConversion.StringToDouble and stores it in FX of each
    ''' selected load. With two loads selected and the box left blank, nothing changes; typing 5
    ''' sets both FX values from "5".
    ''' </summary>
    Private Sub TextBox_Fx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Fx.Leave
        If Me.AllowUpdate = True AndAlso Not (Me.MultipleSelected AndAlso Me.TextBox_Fx.Text = "") Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.FX = clsTextConversion.StringToDouble(Me.TextBox_Fx.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Enter path for FX: saves the undo step first, then does the same conversion and write, with
    ''' no AllowUpdate or blank check.
    ''' </summary>
    Private Sub OnKeyDownFx(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Fx.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            Me.UIControl.SaveUndoModel()
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.FX = clsTextConversion.StringToDouble(Me.TextBox_Fx.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Same as the Fx Leave handler, applied to FY.
    ''' </summary>
    Private Sub TextBox_Fy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Fy.Leave
        If Me.AllowUpdate = True AndAlso Not (Me.MultipleSelected AndAlso Me.TextBox_Fy.Text = "") Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.FY = clsTextConversion.StringToDouble(Me.TextBox_Fy.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Same as the Fx Enter handler, applied to FY.
    ''' </summary>
    Private Sub OnKeyDownFy(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Fy.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            Me.UIControl.SaveUndoModel()
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.FY = clsTextConversion.StringToDouble(Me.TextBox_Fy.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If

    End Sub

    ''' <summary>
    ''' Same as the Fx Leave handler, applied to FZ.
    ''' </summary>
    Private Sub TextBox_Fz_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Fz.Leave
        If Me.AllowUpdate = True AndAlso Not (Me.MultipleSelected AndAlso Me.TextBox_Fz.Text = "") Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.FZ = clsTextConversion.StringToDouble(Me.TextBox_Fz.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If

    End Sub

    ''' <summary>
    ''' Same as the Fx Enter handler, applied to FZ.
    ''' </summary>
    Private Sub OnKeyDownFz(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Fz.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            Me.UIControl.SaveUndoModel()
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.FZ = clsTextConversion.StringToDouble(Me.TextBox_Fz.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Moment counterpart of the force handlers: on Leave, writes the parsed text into MX unless it
    ''' is blank during a multiple selection.
    ''' </summary>
    Private Sub TextBox_mx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Mx.Leave
        If Me.AllowUpdate = True AndAlso Not (Me.MultipleSelected AndAlso Me.TextBox_Mx.Text = "") Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.MX = clsTextConversion.StringToDouble(Me.TextBox_Mx.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Enter path for MX, with an undo step and no blank check.
    ''' </summary>
    Private Sub OnKeyDownMx(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Mx.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            Me.UIControl.SaveUndoModel()
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.MX = clsTextConversion.StringToDouble(Me.TextBox_Mx.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Same as the Mx Leave handler, applied to MY.
    ''' </summary>
    Private Sub TextBox_my_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_My.Leave
        If Me.AllowUpdate = True AndAlso Not (Me.MultipleSelected AndAlso Me.TextBox_My.Text = "") Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.MY = clsTextConversion.StringToDouble(Me.TextBox_My.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Same as the Mx Enter handler, applied to MY.
    ''' </summary>
    Private Sub OnKeyDownMy(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_My.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            Me.UIControl.SaveUndoModel()
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.MY = clsTextConversion.StringToDouble(Me.TextBox_My.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Same as the Mx Leave handler, applied to MZ.
    ''' </summary>
    Private Sub TextBox_mz_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Mz.Leave
        If Me.AllowUpdate = True AndAlso Not (Me.MultipleSelected AndAlso Me.TextBox_Mz.Text = "") Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.MZ = clsTextConversion.StringToDouble(Me.TextBox_Mz.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Same as the Mx Enter handler, applied to MZ.
    ''' </summary>
    Private Sub OnKeyDownMz(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Mz.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            Me.UIControl.SaveUndoModel()
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.MZ = clsTextConversion.StringToDouble(Me.TextBox_Mz.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Writes the member at the chosen position of MemberList into every selected load; the combo
    ''' lists members in MemberList order, so the position maps straight back. UpdateForm sets -1
    ''' for a multiple selection only while AllowUpdate is False, so that index never reaches Item.
    ''' </summary>
    Private Sub ComboBox_Member_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_Member.SelectedIndexChanged
        If Me.AllowUpdate = True Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                oLoad.Member = Me.UIControl.DataModel.MemberList.Item(Me.ComboBox_Member.SelectedIndex)
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Maps the chosen position back into DesignCode.LoadCases and assigns that case to each
    ''' selected load; this relies on GetLoadCasesString keeping the same order.
    ''' </summary>
    Private Sub ComboBox_LoadCase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_LoadCase.SelectedIndexChanged
        If Me.AllowUpdate = True Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                oLoad.LoadCase = Me.UIControl.DesignCode.LoadCases.Item(Me.ComboBox_LoadCase.SelectedIndex)
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' On Leave, applies the typed position to each load. This box has no Enter handler, so it
    ''' never saves an undo step.
    ''' </summary>
    Private Sub TextBox_Location_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Location.Leave
        If Me.AllowUpdate = True AndAlso Not (Me.MultipleSelected AndAlso Me.TextBox_Location.Text = "") Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.Position = clsTextConversion.StringToDouble(Me.TextBox_Location.Text)
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen index as each load's CoordinateSystem, relying on the item order built
    ''' from clsLoad.CoordinateSystemNames.
    ''' </summary>
    Private Sub ComboBox_CoordinateSystem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_CoordinateSystem.SelectedIndexChanged
        If Me.AllowUpdate Then
            Dim oLoad As clsUIForceOnMember
            For Each oObject As clsUIObject In Me.SelectedUIObjects
                oLoad = oObject
                If Not (oLoad Is Nothing) Then
                    oLoad.CoordinateSystem = Me.ComboBox_CoordinateSystem.SelectedIndex
                End If
            Next
            Me.UIControl.UpdateModel(False)
        End If

        ' Runs whether or not AllowUpdate is set, so the labels follow the combo even during
        ' refreshes. Index 0 gets uppercase axis letters; any other index, including -1 for a
        ' multiple selection, gets lowercase ones.
        If Me.ComboBox_CoordinateSystem.SelectedIndex = 0 Then
            Me.LabelFX.Text = "fX"
            Me.LabelFY.Text = "fY"
            Me.LabelFZ.Text = "fZ"

            Me.LabelMX.Text = "MX"
            Me.LabelMY.Text = "MY"
            Me.LabelMZ.Text = "MZ"
        Else
            Me.LabelFX.Text = "fx"
            Me.LabelFY.Text = "fy"
            Me.LabelFZ.Text = "fz"

            Me.LabelMX.Text = "Mx"
            Me.LabelMY.Text = "My"
            Me.LabelMZ.Text = "Mz"
        End If
    End Sub

#End Region

End Class
