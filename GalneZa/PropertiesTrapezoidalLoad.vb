' Shows and edits the properties of one or more selected continuous trapezoidal loads in a Windows
' Forms panel. UpdateForm fills every control from the selection, or blanks the boxes when several
' loads are selected, and then rebuilds the coordinate-system, member and load-case combo boxes.
' While it fills the controls it holds AllowUpdate False, so the change events that its own
' assignments raise do not write back to the loads. Each edit control copies its value to every
' selected load when it is left or when Enter is pressed, and then calls
' UIControl.UpdateModel(False). SelectedUIObjects and UIControl must both be set before the form
' loads, because the update routines read them without checking UIControl.
Imports JalmeTra
Imports ZenneVan

Public Class PropertiesTrapezoidalLoad
#Region "Properties"
    ''' <summary>
    ''' The update routines read element 0 of this list as a clsUIContinuousTrapezoidalLoad, so when
    ''' UpdateForm runs the list must hold at least one item of that type.
    ''' </summary>
    Private _oSelectedUIObjects As List(Of clsUIObject)
    Public Property SelectedUIObjects As List(Of clsUIObject)
        Get
            Return _oSelectedUIObjects
        End Get
        Set(value As List(Of clsUIObject))
            _oSelectedUIObjects = value
        End Set
    End Property

    ''' <summary>
    ''' This gives access to language lines, the member list, the load cases, undo saving and model
    ''' refresh, and every handler goes through it.
    ''' </summary>
    Private _oUIControl As StaticsUI = Nothing
    Public Property UIControl As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(value As StaticsUI)
            _oUIControl = value
        End Set
    End Property

    ''' <summary>
    ''' While this is False, the handlers that write to the loads skip their write. Because it is
    ''' Public, code outside the form can also suspend write-back.
    ''' </summary>
    Public AllowUpdate As Boolean = True
    ''' <summary>
    ''' This stays False until Load runs, so a call to UpdateLanguage before then leaves the
    ''' coordinate-system combo as it is.
    ''' </summary>
    Private AllowComboBoxUpdate As Boolean = False

    ''' <summary>
    ''' Only UpdateForm sets this, so the other update routines and handlers depend on UpdateForm
    ''' having run for the current selection.
    ''' </summary>
    Private MultipleSelected As Boolean = False
    ''' <summary>
    ''' The value persists between calls, so if the load's member is not found in the list, the
    ''' index from the previous fill is used again.
    ''' </summary>
    Private MemberIndex As Long = 0
    Private CaseIndex As Long = 0

#End Region

#Region "Subs"

    ''' <summary>
    ''' The flag is set before UpdateForm so that the UpdateLanguage call inside it also rebuilds
    ''' the coordinate-system combo.
    ''' </summary>
    Private Sub PropertiesTrapezoidalLoad_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        AllowComboBoxUpdate = True
        UpdateForm()
    End Sub

    Public Sub UpdateForm()
        If _oSelectedUIObjects Is Nothing Then Exit Sub

        ' UpdateLanguage may rebuild the coordinate-system combo using MultipleSelected from the
        ' previous fill, so the rebuild at the end of this routine is the one that matches the
        ' current selection.
        UpdateLanguage()

        ' Setting Checked and SelectedIndex below raises the change handlers. With this False they
        ' change only labels and Enabled states, never the loads.
        AllowUpdate = False

        MultipleSelected = False
        If _oSelectedUIObjects.Count > 1 Then MultipleSelected = True

        If Not MultipleSelected Then
            Dim ouiContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad = _oSelectedUIObjects(0)

            ' A value of 1 gives lower-case labels and any other value gives upper case. The combo
            ' handler later repaints these labels from the selected index.
            If ouiContinuousTrapezoidalLoad.CoordinateSystem = 1 Then
                LabelFX.Text = "fx"
                LabelFY.Text = "fy"
                LabelFZ.Text = "fz"
            Else
                LabelFX.Text = "fX"
                LabelFY.Text = "fY"
                LabelFZ.Text = "fZ"

            End If

            TextBox_Name.Text = ouiContinuousTrapezoidalLoad.Name
            TextBox_FxS.Text = ouiContinuousTrapezoidalLoad.XDirectionStart
            TextBox_FyS.Text = ouiContinuousTrapezoidalLoad.YDirectionStart
            TextBox_FzS.Text = ouiContinuousTrapezoidalLoad.ZDirectionStart

            TextBox_FxE.Text = ouiContinuousTrapezoidalLoad.XDirectionEnd
            TextBox_FyE.Text = ouiContinuousTrapezoidalLoad.YDirectionEnd
            TextBox_FzE.Text = ouiContinuousTrapezoidalLoad.ZDirectionEnd

            ' CheckedChanged fires only when the value actually changes, so the Enabled state of
            ' the location boxes is also set explicitly just below.
            CheckBox_FullLenght.Checked = ouiContinuousTrapezoidalLoad.FullLenght
            CheckBox_ProjectedLoad.Checked = ouiContinuousTrapezoidalLoad.IsProjectedLoad

            TextBox_StartLocation.Text = ouiContinuousTrapezoidalLoad.StartPosition
            TextBox_EndLocation.Text = ouiContinuousTrapezoidalLoad.EndPosition

            If Not ouiContinuousTrapezoidalLoad.FullLenght Then
                TextBox_StartLocation.Enabled = True
                TextBox_EndLocation.Enabled = True
            Else
                TextBox_StartLocation.Enabled = False
                TextBox_EndLocation.Enabled = False
            End If
        Else
            ' Blank boxes show that the values may differ. Leaving a box that is still blank
            ' writes nothing to the selected loads.
            TextBox_Name.Text = ""
            TextBox_FxS.Text = ""
            TextBox_FyS.Text = ""
            TextBox_FzS.Text = ""

            TextBox_FxE.Text = ""
            TextBox_FyE.Text = ""
            TextBox_FzE.Text = ""

            ' These are only display defaults for a mixed selection. AllowUpdate is False here, so
            ' they are not written to any of the loads.
            CheckBox_FullLenght.Checked = True
            CheckBox_ProjectedLoad.Checked = False

            TextBox_StartLocation.Text = ""
            TextBox_EndLocation.Text = ""

            TextBox_StartLocation.Enabled = False
            TextBox_EndLocation.Enabled = False

            TextBox_StartLocation.Enabled = False
            TextBox_EndLocation.Enabled = False
        End If

        ' This runs while AllowUpdate is still False. The routine restores the value it found, so
        ' AllowUpdate stays False until the line at the end.
        UpdateComboBox_CoordinateSystem()

        ' Unlike the other two list routines, UpdateMemberSelectionList does not guard AllowUpdate
        ' itself, so it relies on the False set above to stop its SelectedIndex change from
        ' reassigning members.
        UpdateMemberSelectionList()
        UpdateCaseSelectionList()

        ' Write-back resumes only here, so if a step above throws, AllowUpdate stays False and the
        ' controls stop writing to the loads.
        AllowUpdate = True

    End Sub

    ''' <summary>
    ''' Each caption is looked up by a fixed line number in UIControl.oLanguage, so the panel
    ''' follows the active language.
    ''' </summary>
    Public Sub UpdateLanguage()

        Label_Trapezoidal_Load.Text = UIControl.oLanguage.GiveLine(95)
        GroupBox_Location.Text = UIControl.oLanguage.GiveLine(96)
        Label_Member.Text = UIControl.oLanguage.GiveLine(97)
        CheckBox_FullLenght.Text = UIControl.oLanguage.GiveLine(98)
        Label_StartLocation.Text = UIControl.oLanguage.GiveLine(99)
        Label_EndLocation.Text = UIControl.oLanguage.GiveLine(100)
        GroupBox_LoadValues.Text = UIControl.oLanguage.GiveLine(101)
        Label_Start.Text = UIControl.oLanguage.GiveLine(102)
        Label_End.Text = UIControl.oLanguage.GiveLine(103)
        Label_CoordinateSystem.Text = UIControl.oLanguage.GiveLine(104)
        CheckBox_ProjectedLoad.Text = UIControl.oLanguage.GiveLine(105)
        GroupBox_LoadCase.Text = UIControl.oLanguage.GiveLine(106)
        Label_Case.Text = UIControl.oLanguage.GiveLine(107)


        If AllowComboBoxUpdate Then
            ' This reads element 0 without a count check, so the selection must be non-empty once
            ' Load has run.
            If TypeOf _oSelectedUIObjects(0) Is clsUIContinuousTrapezoidalLoad Then UpdateComboBox_CoordinateSystem()
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the items from clsLoad.CoordinateSystemNames, where each entry is a language line
    ''' number, so an item's position equals the CoordinateSystem value that the handler writes
    ''' back.
    ''' </summary>
    Public Sub UpdateComboBox_CoordinateSystem()
        ComboBox_CoordinateSystem.Items.Clear()

        For Each iItem As Integer In clsLoad.CoordinateSystemNames
            ComboBox_CoordinateSystem.Items.Add(UIControl.oLanguage.GiveLine(iItem))
        Next
        ' AllowUpdate is saved and restored rather than set True, so a call from inside UpdateForm
        ' keeps the False that UpdateForm set.
        Dim bAllowUpdateOldValue As Boolean = AllowUpdate
        AllowUpdate = False

        If Not MultipleSelected Then
            Dim oUITrapezoidalLoad As clsUIContinuousTrapezoidalLoad = _oSelectedUIObjects(0)
            ' The stored value is used directly as the item index. For example, CoordinateSystem 1
            ' selects the second item, and a value outside the item range throws.
            ComboBox_CoordinateSystem.SelectedIndex = oUITrapezoidalLoad.CoordinateSystem
        Else
            ' Index -1 leaves the combo empty to show that the selected loads may differ.
            ComboBox_CoordinateSystem.SelectedIndex = -1
        End If

        AllowUpdate = bAllowUpdateOldValue

    End Sub

    ''' <summary>
    ''' Builds the names in MemberList order, so combo index i is MemberList(i), which is the
    ''' mapping the member handler uses when it writes back.
    ''' </summary>
    Public Sub UpdateMemberSelectionList()
        Dim astrMemberList(0 To UIControl.DataModel.MemberList.Count - 1) As String

        ' The first load is read even for a mixed selection, but it is only compared when a single
        ' load is selected.
        Dim oUITrapezoidalLoad As clsUIContinuousTrapezoidalLoad = _oSelectedUIObjects(0)
        Dim i As Integer = 0
        For Each oMember As clsUIMember In UIControl.DataModel.MemberList
            astrMemberList(i) = oMember.Name
            If Not MultipleSelected Then
                ' The match is by reference, so two members with the same name are still told
                ' apart. For example, a load on the third member gives MemberIndex 2.
                If oMember Is oUITrapezoidalLoad.Member Then
                    MemberIndex = i
                End If
            End If
            i += 1
        Next

        ' A new BindingContext gives the combo its own position over the array, separate from any
        ' other control bound through the form's context.
        ComboBox_Member.BindingContext = New BindingContext
        ComboBox_Member.DataSource = astrMemberList

        If Not MultipleSelected Then
            ComboBox_Member.SelectedIndex = MemberIndex
        Else
            ComboBox_Member.SelectedIndex = -1
        End If


    End Sub

    ''' <summary>
    ''' Finds the load's case by reference in DesignCode.LoadCases, while the combo shows
    ''' GetLoadCasesString, so the two lists must share an order for the index to point at the same
    ''' case.
    ''' </summary>
    Public Sub UpdateCaseSelectionList()
        Dim bAllowUpdateOldValue As Boolean = AllowUpdate
        AllowUpdate = False
        ' With no selection, or a first object that is not a clsUIContinuousLoad, the search is
        ' skipped and CaseIndex keeps its previous value.
        If Not SelectedUIObjects Is Nothing Then
            If TypeOf _oSelectedUIObjects(0) Is clsUIContinuousLoad Then
                Dim oUILoad As clsUIContinuousLoad = _oSelectedUIObjects(0)
                Dim i As Integer = 0
                For Each oLoadCase As clsLoadCase In UIControl.DesignCode.LoadCases
                    If oLoadCase Is oUILoad.LoadCase Then
                        CaseIndex = i
                    End If
                    i += 1
                Next
            End If
        End If

        ComboBox_LoadCase.BindingContext = New BindingContext
        ' This binding raises SelectedIndexChanged, which is why AllowUpdate is cleared at the top
        ' of this routine.
        ComboBox_LoadCase.DataSource = UIControl.DesignCode.GetLoadCasesString

        If Not MultipleSelected Then
            ComboBox_LoadCase.SelectedIndex = CaseIndex
        Else
            ComboBox_LoadCase.SelectedIndex = -1
        End If

        AllowUpdate = bAllowUpdateOldValue
    End Sub

#End Region

#Region "EventSubs"

    ''' <summary>
    ''' Besides the name, this updates the tree node's Name and Text, so the model tree shows the
    ''' new name. A blank box in a mixed selection writes nothing.
    ''' </summary>
    Private Sub TextBox_Name_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Name.Leave
        If AllowUpdate AndAlso Not (MultipleSelected AndAlso TextBox_Name.Text = "") Then

            ' A blank box with a single selection still passes the test, so the load's name can be
            ' set to an empty string.
            For Each oUIObject As clsUIContinuousLoad In _oSelectedUIObjects
                If Not oUIObject Is Nothing Then
                    oUIObject.Name = TextBox_Name.Text
                    oUIObject.TreeNode.Name = TextBox_Name.Text
                    oUIObject.TreeNode.Text = TextBox_Name.Text
                End If
            Next
            UIControl.UpdateModel(False)


        End If
    End Sub

    Private Sub OnKeyDownName(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Name.KeyDown
        ' Enter commits at once, even while AllowUpdate is False, and saves an undo step first
        ' where Leave saves none.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            UIControl.SaveUndoModel()
            ' Unlike Leave, this does not skip a blank box, so pressing Enter in a blank box
            ' during a mixed selection gives every selected load an empty name.
            For Each oUIObject As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIObject Is Nothing Then
                    oUIObject.Name = TextBox_Name.Text
                End If
            Next

            UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' The force and location boxes all follow one pattern. Leave commits with UpdateModel(False)
    ''' when AllowUpdate is True, and Enter saves an undo step and commits. Text is parsed by
    ''' clsTextConversion.StringToDouble.
    ''' </summary>
    Private Sub TextBox_Fxs_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_FxS.Leave
        ' For example, with two loads selected and the box blank, leaving it changes nothing.
        ' Typing 5 and leaving sets XDirectionStart to 5 on both loads.
        If AllowUpdate AndAlso Not (MultipleSelected AndAlso TextBox_FxS.Text = "") Then
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.XDirectionStart = clsTextConversion.StringToDouble(TextBox_FxS.Text)
                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub OnKeyDownFxs(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_FxS.KeyDown
        ' A blank box is not skipped here, so Enter writes whatever StringToDouble returns for
        ' empty text to every selected load.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            UIControl.SaveUndoModel()
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.XDirectionStart = clsTextConversion.StringToDouble(TextBox_FxS.Text)
                End If
            Next

            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub TextBox_Fys_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_FyS.Leave
        If AllowUpdate AndAlso Not (MultipleSelected AndAlso TextBox_FyS.Text = "") Then
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.YDirectionStart = clsTextConversion.StringToDouble(TextBox_FyS.Text)
                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub OnKeyDownFys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_FyS.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            UIControl.SaveUndoModel()
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.YDirectionStart = clsTextConversion.StringToDouble(TextBox_FyS.Text)
                End If
            Next

            UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' This follows the same pattern as the X and Y start boxes, but for ZDirectionStart.
    ''' </summary>
    Private Sub TextBox_Fz_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_FzS.Leave
        If AllowUpdate AndAlso Not (MultipleSelected AndAlso TextBox_FzS.Text = "") Then
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.ZDirectionStart = clsTextConversion.StringToDouble(TextBox_FzS.Text)
                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub OnKeyDownFzs(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_FzS.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            UIControl.SaveUndoModel()
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.ZDirectionStart = clsTextConversion.StringToDouble(TextBox_FzS.Text)
                End If
            Next

            UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' The end-value boxes mirror the start boxes and write the X, Y and Z end values.
    ''' </summary>
    Private Sub TextBox_Fxe_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_FxE.Leave
        If AllowUpdate AndAlso Not (MultipleSelected AndAlso TextBox_FxE.Text = "") Then
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.XDirectionEnd = clsTextConversion.StringToDouble(TextBox_FxE.Text)

                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub OnKeyDownFxe(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_FxE.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            UIControl.SaveUndoModel()
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.XDirectionEnd = clsTextConversion.StringToDouble(TextBox_FxE.Text)

                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub TextBox_Fye_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_FyE.Leave
        If AllowUpdate AndAlso Not (MultipleSelected AndAlso TextBox_FyE.Text = "") Then
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.YDirectionEnd = clsTextConversion.StringToDouble(TextBox_FyE.Text)

                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub OnKeyDownFye(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_FyE.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            UIControl.SaveUndoModel()
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.YDirectionEnd = clsTextConversion.StringToDouble(TextBox_FyE.Text)

                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub TextBox_Fze_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_FzE.Leave
        If AllowUpdate AndAlso Not (MultipleSelected AndAlso TextBox_FzE.Text = "") Then
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.ZDirectionEnd = clsTextConversion.StringToDouble(TextBox_FzE.Text)

                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub OnKeyDownFze(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_FzE.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            UIControl.SaveUndoModel()
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.ZDirectionEnd = clsTextConversion.StringToDouble(TextBox_FzE.Text)

                End If
            Next

            UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' The index maps straight into MemberList because the combo was bound to names built in that
    ''' order. The fill routines clear AllowUpdate, so a -1 set during a fill is never used as an
    ''' index here.
    ''' </summary>
    Private Sub ComboBox_Member_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_Member.SelectedIndexChanged
        If AllowUpdate Then
            For Each oUILoad As clsUIContinuousLoad In _oSelectedUIObjects
                ' Every selected load is moved to the same member, with no Nothing check, unlike
                ' the other handlers.
                oUILoad.Member = UIControl.DataModel.MemberList(ComboBox_Member.SelectedIndex)
            Next

            UIControl.UpdateModel(False)

        End If
    End Sub

    Private Sub ComboBox_LoadCase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_LoadCase.SelectedIndexChanged
        If AllowUpdate Then
            For Each oUILoad As clsUIContinuousLoad In _oSelectedUIObjects
                ' The index is used directly into DesignCode.LoadCases, so it relies on the same
                ' list order as GetLoadCasesString.
                oUILoad.LoadCase = UIControl.DesignCode.LoadCases(ComboBox_LoadCase.SelectedIndex)
            Next

            UIControl.UpdateModel(False)

        End If
    End Sub

    ''' <summary>
    ''' This box is disabled while full length is checked, so it can be left, and its value
    ''' committed, only for partial-length loads.
    ''' </summary>
    Private Sub TextBox_StartLocation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_StartLocation.Leave
        If AllowUpdate AndAlso Not (MultipleSelected AndAlso TextBox_StartLocation.Text = "") Then
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    ' Start and end positions are written independently, with no check against
                    ' each other or against the member length here.
                    oUIContinuousTrapezoidalLoad.StartPosition = clsTextConversion.StringToDouble(TextBox_StartLocation.Text)

                End If
            Next
            UIControl.UpdateModel(False)


        End If
    End Sub

    Private Sub OnKeyDownStartLocation(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_StartLocation.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            UIControl.SaveUndoModel()
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.StartPosition = clsTextConversion.StringToDouble(TextBox_StartLocation.Text)

                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub TextBox_EndLocation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_EndLocation.Leave
        If AllowUpdate AndAlso Not (MultipleSelected AndAlso TextBox_EndLocation.Text = "") Then
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.EndPosition = clsTextConversion.StringToDouble(TextBox_EndLocation.Text)

                End If
            Next
            UIControl.UpdateModel(False)


        End If
    End Sub

    Private Sub OnKeyDownEndLocation(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_EndLocation.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            UIControl.SaveUndoModel()
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.EndPosition = clsTextConversion.StringToDouble(TextBox_EndLocation.Text)
                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' The Enabled state follows the check box even while AllowUpdate is False, so UpdateForm's own
    ''' assignment also sets it.
    ''' </summary>
    Private Sub CheckBox_FullLenght_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_FullLenght.CheckedChanged
        If CheckBox_FullLenght.Checked Then
            TextBox_StartLocation.Enabled = False
            TextBox_EndLocation.Enabled = False
        Else
            TextBox_StartLocation.Enabled = True
            TextBox_EndLocation.Enabled = True
        End If

        If AllowUpdate Then
            ' Toggling during a mixed selection applies the same full-length state to every
            ' selected load.
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.FullLenght = CheckBox_FullLenght.Checked

                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub


    ''' <summary>
    ''' Only the projected-load flag is written. The form does not change its own state when this
    ''' box is toggled.
    ''' </summary>
    Private Sub CheckBox_ProjectedLoad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_ProjectedLoad.CheckedChanged
        If AllowUpdate Then
            For Each oUIContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad In _oSelectedUIObjects
                If Not oUIContinuousTrapezoidalLoad Is Nothing Then
                    oUIContinuousTrapezoidalLoad.IsProjectedLoad = CheckBox_ProjectedLoad.Checked

                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    Private Sub ComboBox_CoordinateSystem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_CoordinateSystem.SelectedIndexChanged
        If AllowUpdate Then
            ' The selected index is stored as the CoordinateSystem value, matching the way
            ' UpdateComboBox_CoordinateSystem built the items.
            For Each oUIContinuousLoad As clsUIContinuousLoad In _oSelectedUIObjects
                If Not oUIContinuousLoad Is Nothing Then
                    oUIContinuousLoad.CoordinateSystem = ComboBox_CoordinateSystem.SelectedIndex
                End If
            Next
            UIControl.UpdateModel(False)
        End If

        ' The labels are repainted whether or not AllowUpdate is set. Index 0 gives upper case and
        ' every other index, including -1 for a mixed selection, gives lower case.
        If ComboBox_CoordinateSystem.SelectedIndex = 0 Then
            LabelFX.Text = "fX"
            LabelFY.Text = "fY"
            LabelFZ.Text = "fZ"
        Else
            LabelFX.Text = "fx"
            LabelFY.Text = "fy"
            LabelFZ.Text = "fz"
        End If

    End Sub

#End Region



End Class
