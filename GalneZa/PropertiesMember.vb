' Shows and edits the properties of the structural members currently selected in the model.
' UpdateForm copies the selection into the controls, and the event handlers write user edits back
' to the members, then refresh through UIControl.UpdateModel(False) or
' UIControl.UpdateSelfWeights. While UpdateForm fills the controls in code, the shared flag
' AllowUpdate is False, so the handlers that fire then do not write back. MultipleSelected decides
' whether the fields show one member's values or stay blank. UIControl, its DataModel and the
' selection list must be set before Load or UpdateForm runs, because UpdateLanguage and
' UpdateNodeSelectionList read them without checks.
Imports JalmeTra
Imports ZenneVan
Public Class PropertiesMember

#Region "Declarations"

    ''' <summary>
    ''' Every handler casts each entry to clsUIMember, so the list is expected to hold member
    ''' objects.
    ''' </summary>
    Private _oSelectedUIObjects As List(Of clsUIObject)
    Private _oUIControl As StaticsUI = Nothing
    ''' <summary>
    ''' While False, handlers that fire because code sets Text, Checked or SelectedIndex leave the
    ''' model unchanged; UpdateForm clears it for the whole refill.
    ''' </summary>
    Public AllowUpdate As Boolean = True
    ''' <summary>
    ''' Lets a combo handler reset its own SelectedIndex without its own handler acting on that
    ''' reset.
    ''' </summary>
    Private AllowComboBoxUpdate As Boolean = True
    Private _UINodes As New List(Of clsUINode)
    Private _UISelfWeights As New List(Of clsUISelfWeight)
    ''' <summary>
    ''' Recomputed at the start of each UpdateForm; True only when more than one object is selected.
    ''' </summary>
    Private MultipleSelected As Boolean = False
    ''' <summary>
    ''' Positions in DataModel.NodeList of the member's current start and end nodes; a combo reverts
    ''' to these when the user picks the same node for both ends.
    ''' </summary>
    Private StartNodeIndex As Long = 0
    Private EndNodeIndex As Long = 0

#End Region


#Region "Properties"

    Public Property SelectedUIObjects() As List(Of clsUIObject)
        Get
            Return _oSelectedUIObjects
        End Get
        Set(ByVal value As List(Of clsUIObject))
            _oSelectedUIObjects = value
        End Set
    End Property

    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property

    ''' <summary>
    ''' UpdateForm searches this list by reference to find the load entry of the single selected
    ''' member.
    ''' </summary>
    Public Property UISelfWeights() As List(Of clsUISelfWeight)
        Get
            Return _UISelfWeights
        End Get
        Set(ByVal value As List(Of clsUISelfWeight))
            _UISelfWeights = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Refreshes the controls from the selection, with AllowUpdate held False so the refill does
    ''' not write back into the members.
    ''' </summary>
    Public Sub UpdateForm()

        Me.UpdateLanguage()
        MultipleSelected = False

        ' With no selection list at all, the controls keep whatever they showed before.
        If Not (_oSelectedUIObjects Is Nothing) Then
            AllowUpdate = False

            If _oSelectedUIObjects.Count > 1 Then MultipleSelected = True

            ' Exactly one selected object; an empty list falls to the Else branch as well, which
            ' blanks the fields.
            If MultipleSelected = False And SelectedUIObjects.Count = 1 Then
                ' The implicit cast expects a member here; any other selected object type would
                ' fail at this point.
                Dim uiMember As clsUIMember = _oSelectedUIObjects.Item(0)
                TextBoxName.Text = uiMember.Name

                TextBox_Rotation.Text = uiMember.RotationAngle
                ' Straight-line distance between the two node positions, e.g. start (0,0,0) and
                ' end (3,4,0) give 5.
                Dim Lenght As Double = Math.Sqrt((uiMember.StartNode.x - uiMember.EndNode.x) ^ 2 + (uiMember.StartNode.y - uiMember.EndNode.y) ^ 2 + (uiMember.StartNode.z - uiMember.EndNode.z) ^ 2)
                TextBox_Lenght.Text = Math.Round(Lenght, 4)

                'Self Weight
                CheckBox_SelfWeight.Checked = uiMember.AddSelfWeights
                ' The boxes are blanked here, but if a self-weight entry still refers to this
                ' member the loop below fills them again.
                If uiMember.AddSelfWeights = False Then
                    TextBox_Load.Text = ""
                    TextBox_TotalLoad.Text = ""
                End If

                ' Matches by object identity, not by name; if several entries match, the last one
                ' wins. ZDirectionStart is treated as load per unit length, since the total is it
                ' times the length: 2.5 over length 5 shows 12.5.
                For Each uisw As clsUISelfWeight In UISelfWeights
                    If Object.ReferenceEquals(uisw.Member, uiMember) Then
                        TextBox_Load.Text = Math.Round(uisw.ZDirectionStart, 4)
                        TextBox_TotalLoad.Text = Math.Round(uisw.ZDirectionStart * Lenght, 4)
                    End If
                Next

                TextBox_Section.Text = uiMember.Section.Name
                TextBox_Material.Text = uiMember.Material.Name
                ' Runs only on this single-member path, where MultipleSelected is False and item 0
                ' is the member shown.
                setReleaseCheckBoxes()

            Else
                'Multiple members selected.
                TextBox_Section.Text = ""
                TextBox_Material.Text = ""
                TextBox_Rotation.Text = ""
                TextBox_Load.Text = ""
                TextBox_TotalLoad.Text = ""
                TextBox_Lenght.Text = ""
                CheckBox_RXe.Checked = False
                CheckBox_RYe.Checked = False
                CheckBox_RZe.Checked = False
                CheckBox_UXe.Checked = False
                CheckBox_UYe.Checked = False
                CheckBox_UZe.Checked = False
                CheckBox_RXs.Checked = False
                CheckBox_RYs.Checked = False
                CheckBox_RZs.Checked = False
                CheckBox_UXs.Checked = False
                CheckBox_UYs.Checked = False
                CheckBox_UZs.Checked = False
                CheckBox_SelfWeight.Checked = False
                TextBoxName.Text = ""
            End If

            ' Called while AllowUpdate is still False, so setting the combo indices does not move
            ' the member's nodes.
            UpdateNodeSelectionList()
            AllowUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Release strings hold six ';'-separated 0/1 flags in the order Ux, Uy, Uz, Rx, Ry, Rz; a 1
    ''' checks the matching box.
    ''' </summary>
    Private Sub setReleaseCheckBoxes()
        If MultipleSelected = False Then
            'set initial release states
            Dim InitialStartReleases(5) As Integer 'Init 0 Fix, 1 Released
            Dim InitialEndReleases(5) As Integer 'Init 0 Fix, 1 Released

            Dim uiMember As clsUIMember = _oSelectedUIObjects.Item(0)
            Dim sStartReleases As String = uiMember.StartRelease
            Dim sEndReleases As String = uiMember.EndRelease

            ' A start string without ';' skips parsing, so the new all-zero arrays leave every box
            ' unchecked. Only the start string is tested; the end string is split on the
            ' assumption that it has the same layout.
            If sStartReleases.Contains(";") = True Then
                Dim sS() As String = sStartReleases.Split(";")
                Dim sE() As String = sEndReleases.Split(";")
                For i As Integer = 0 To 5
                    InitialStartReleases(i) = 0
                    InitialEndReleases(i) = 0
                Next
                ' Loops over the start fields, e.g. "1;0;0;0;0;1" gives six entries; the arrays
                ' hold six, so a string with more fields would not fit.
                For i As Integer = 0 To sS.GetUpperBound(0)
                    InitialStartReleases(i) = Convert.ToInt32(sS(i))
                    InitialEndReleases(i) = Convert.ToInt32(sE(i))
                Next
            End If

            CheckBox_UXs.Checked = IntegerToBoolean(InitialStartReleases(0))
            CheckBox_UYs.Checked = IntegerToBoolean(InitialStartReleases(1))
            CheckBox_UZs.Checked = IntegerToBoolean(InitialStartReleases(2))
            CheckBox_RXs.Checked = IntegerToBoolean(InitialStartReleases(3))
            CheckBox_RYs.Checked = IntegerToBoolean(InitialStartReleases(4))
            CheckBox_RZs.Checked = IntegerToBoolean(InitialStartReleases(5))

            CheckBox_UXe.Checked = IntegerToBoolean(InitialEndReleases(0))
            CheckBox_UYe.Checked = IntegerToBoolean(InitialEndReleases(1))
            CheckBox_UZe.Checked = IntegerToBoolean(InitialEndReleases(2))
            CheckBox_RXe.Checked = IntegerToBoolean(InitialEndReleases(3))
            CheckBox_RYe.Checked = IntegerToBoolean(InitialEndReleases(4))
            CheckBox_RZe.Checked = IntegerToBoolean(InitialEndReleases(5))
        Else
            CheckBox_UXs.Checked = False
            CheckBox_UYs.Checked = False
            CheckBox_UZs.Checked = False
            CheckBox_RXs.Checked = False
            CheckBox_RYs.Checked = False
            CheckBox_RZs.Checked = False
            CheckBox_UXe.Checked = False
            CheckBox_UYe.Checked = False
            CheckBox_UZe.Checked = False
            CheckBox_RXe.Checked = False
            CheckBox_RYe.Checked = False
            CheckBox_RZe.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Encodes a box state as the 1 or 0 used in the release strings.
    ''' </summary>
    Private Function BooleanToInteger(ByVal bState As Boolean) As Integer
        Dim nResult As Integer
        If bState = True Then nResult = 1 Else nResult = 0
        Return nResult
    End Function

    ''' <summary>
    ''' Only exactly 1 gives True; any other value, such as 2, gives False.
    ''' </summary>
    Private Function IntegerToBoolean(ByVal nState As Integer) As Boolean
        Dim bResult As Boolean
        If nState = 1 Then bResult = True Else bResult = False
        Return bResult
    End Function

    ''' <summary>
    ''' UpdateForm calls UpdateLanguage again, so the captions are set twice on load.
    ''' </summary>
    Private Sub PropertiesMember_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.UpdateLanguage()
        Me.UpdateForm()
    End Sub

    Public Sub UpdateLanguage()
        Label_Member.Text = UIControl.oLanguage.GiveLine(1)
        GroupBox_LocationRotation.Text = UIControl.oLanguage.GiveLine(2)
        Label_StartNode.Text = UIControl.oLanguage.GiveLine(3)
        Label_EndNode.Text = UIControl.oLanguage.GiveLine(4)
        Label_Rotation.Text = UIControl.oLanguage.GiveLine(5)
        Label_Length.Text = UIControl.oLanguage.GiveLine(6)
        GroupBox_SectionMaterial.Text = UIControl.oLanguage.GiveLine(7)
        Label_Section.Text = UIControl.oLanguage.GiveLine(8)
        Label_Material.Text = UIControl.oLanguage.GiveLine(9)
        Button_SelectMaterial.Text = UIControl.oLanguage.GiveLine(10)
        Button_SelectSection.Text = UIControl.oLanguage.GiveLine(10)
        GroupBox_SelfWeight.Text = UIControl.oLanguage.GiveLine(11)
        CheckBox_SelfWeight.Text = UIControl.oLanguage.GiveLine(12)
        GroupBox_RotationsTranslations.Text = UIControl.oLanguage.GiveLine(13)
        Label_Start.Text = UIControl.oLanguage.GiveLine(14)
        Label_End.Text = UIControl.oLanguage.GiveLine(15)
    End Sub

    ''' <summary>
    ''' Fills both combos with node names in NodeList order, so a combo index equals a NodeList
    ''' index; the combo handlers depend on that when they map an index back to a node.
    ''' </summary>
    Public Sub UpdateNodeSelectionList()
        Dim s(Me.UIControl.DataModel.NodeList.Count - 1) As String
        ' With an empty selection the combos keep their previous contents.
        If _oSelectedUIObjects.Count > 0 Then
            ' Only item 0's nodes are located, and only when a single member is selected;
            ' otherwise the stored indices keep their old values.
            Dim uiMember As clsUIMember = _oSelectedUIObjects.Item(0)
            Dim c As Integer = 0
            For Each uiNode As clsUINode In Me.UIControl.DataModel.NodeList
                s(c) = uiNode.Name
                If MultipleSelected = False Then
                    If Object.ReferenceEquals(uiNode, uiMember.StartNode) Then StartNodeIndex = c
                    If Object.ReferenceEquals(uiNode, uiMember.EndNode) Then EndNodeIndex = c
                End If
                c = c + 1
            Next

            ' Each combo gets its own binding context; two combos bound to the same array through
            ' one context would share a currency manager, and choosing in one would move the
            ' other.
            ComboBox_StartNode.BindingContext = New BindingContext
            ComboBox_EndNode.BindingContext = New BindingContext
            ComboBox_StartNode.DataSource = s
            ComboBox_EndNode.DataSource = s
            If MultipleSelected = False Then
                ComboBox_StartNode.SelectedIndex = StartNodeIndex
                ComboBox_EndNode.SelectedIndex = EndNodeIndex
            Else
                ' With several members selected, neither combo shows a node.
                ComboBox_StartNode.SelectedIndex = -1
                ComboBox_EndNode.SelectedIndex = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this runs on Leave, so the name is committed when focus leaves the box. It
    ''' is skipped when several members are selected and the box is still blank, as UpdateForm left
    ''' it. Only item 0 is renamed. CheckMemberName returning True means the name is taken, and the
    ''' box reverts; UpdateModel runs even when nothing changed.
    ''' </summary>
    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.Leave
        'Apply Changes.
        If AllowUpdate = True And Not (MultipleSelected And TextBoxName.Text = "") Then
            If Not (_oSelectedUIObjects.Count = 0) Then
                If Not (_oSelectedUIObjects(0) Is Nothing) Then
                    Dim uiMember As clsUIMember = _oSelectedUIObjects(0)
                    If TextBoxName.Text <> uiMember.Name Then
                        'Check if the name is in use. 
                        If UIControl.CheckMemberName(TextBoxName.Text) = True Then
                            TextBoxName.Text = uiMember.Name
                        Else
                            UIControl.SaveUndoModel()
                            uiMember.Name = TextBoxName.Text
                        End If
                    End If
                End If
                UIControl.UpdateModel(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter applies the same rename to item 0 without waiting for focus to leave the box.
    ''' </summary>
    Private Sub OnKeyDownName(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBoxName.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            If AllowUpdate = True Then
                If Not (_oSelectedUIObjects.Count = 0) Then
                    If Not (_oSelectedUIObjects(0) Is Nothing) Then
                        Dim uiMember As clsUIMember = _oSelectedUIObjects(0)
                        If TextBoxName.Text <> uiMember.Name Then
                            'Check if the name is in use. 
                            If UIControl.CheckMemberName(TextBoxName.Text) = True Then
                                TextBoxName.Text = uiMember.Name
                            Else
                                UIControl.SaveUndoModel()
                                uiMember.Name = TextBoxName.Text
                            End If
                        End If
                    End If
                    UIControl.UpdateModel(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on Leave and applies the entered angle to every selected member. Only values strictly
    ''' between -360 and 360 are accepted, and negative values are shifted into the positive range,
    ''' e.g. -90 becomes 270. Values such as 360 or 400 are rejected, and the box reverts to the
    ''' member's current angle. An undo snapshot is saved before each member is changed.
    ''' </summary>
    Private Sub TextBox_Rotation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Rotation.Leave
        If AllowUpdate = True And Not (MultipleSelected And TextBox_Rotation.Text = "") Then
            For Each uiMember As clsUIMember In _oSelectedUIObjects
                If Not (uiMember Is Nothing) Then
                    ' A member whose angle already equals the entered value is skipped, so an
                    ' unchanged box adds no undo snapshot.
                    If Not (clsTextConversion.StringToDouble(TextBox_Rotation.Text) = uiMember.RotationAngle) Then
                        Dim Value As Double = clsTextConversion.StringToDouble(TextBox_Rotation.Text)
                        If Value < 360 And Value > -360 Then
                            If Value < 0 Then
                                Value = 360 + Value
                            End If
                            UIControl.SaveUndoModel()
                            uiMember.RotationAngle = Value
                        Else
                            TextBox_Rotation.Text = uiMember.RotationAngle
                        End If
                    End If
                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Enter applies the same range check and shift as on Leave, but without the equality test, so
    ''' each press saves a snapshot and writes the angle for every selected member.
    ''' </summary>
    Private Sub OnKeyDownRotation(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_Rotation.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            For Each uiMember As clsUIMember In _oSelectedUIObjects
                If Not (uiMember Is Nothing) Then
                    Dim Value As Double = clsTextConversion.StringToDouble(TextBox_Rotation.Text)
                    If Value < 360 And Value > -360 Then
                        If Value < 0 Then
                            Value = 360 + Value
                        End If
                        UIControl.SaveUndoModel()
                        uiMember.RotationAngle = Value
                    Else
                        TextBox_Rotation.Text = uiMember.RotationAngle
                    End If
                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub
    ''' <summary>
    ''' Applies the chosen start node to every selected member by its NodeList index. Choosing the
    ''' index the end combo already shows is refused: the combo goes back to StartNodeIndex, and
    ''' AllowComboBoxUpdate is held False so that reset does not re-enter this handler. For example,
    ''' with the end at 3, picking 3 restores the previous start.
    ''' </summary>
    Private Sub ComboBox_StartNode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_StartNode.SelectedIndexChanged
        If AllowUpdate And AllowComboBoxUpdate Then
            For Each uiMember As clsUIMember In _oSelectedUIObjects

                If ComboBox_StartNode.SelectedIndex = ComboBox_EndNode.SelectedIndex Then
                    AllowComboBoxUpdate = False
                    ComboBox_StartNode.SelectedIndex = StartNodeIndex
                    AllowComboBoxUpdate = True
                Else
                    UIControl.SaveUndoModel()
                    uiMember.StartNode = UIControl.DataModel.NodeList.Item(ComboBox_StartNode.SelectedIndex)
                    StartNodeIndex = ComboBox_StartNode.SelectedIndex
                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' The mirror of the start-node handler: picking the start combo's index is refused and reverts
    ''' to EndNodeIndex; otherwise every selected member gets the NodeList node at that index.
    ''' </summary>
    Private Sub ComboBox_EndNode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_EndNode.SelectedIndexChanged

        If AllowUpdate And AllowComboBoxUpdate Then
            For Each uiMember As clsUIMember In _oSelectedUIObjects
                If ComboBox_EndNode.SelectedIndex = ComboBox_StartNode.SelectedIndex Then
                    AllowComboBoxUpdate = False
                    ComboBox_EndNode.SelectedIndex = EndNodeIndex
                    AllowComboBoxUpdate = True
                Else
                    UIControl.SaveUndoModel()
                    uiMember.EndNode = UIControl.DataModel.NodeList.Item(ComboBox_EndNode.SelectedIndex)
                    EndNodeIndex = ComboBox_EndNode.SelectedIndex
                End If
            Next
            UIControl.UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Sets the self-weight flag on every selected member, then UpdateSelfWeights rebuilds the
    ''' loads; no undo snapshot is taken here.
    ''' </summary>
    Private Sub CheckBox_SelfWeight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_SelfWeight.CheckedChanged
        If AllowUpdate Then
            For Each uiMember As clsUIMember In _oSelectedUIObjects
                If Not (uiMember Is Nothing) Then
                    uiMember.AddSelfWeights = CheckBox_SelfWeight.Checked
                End If
            Next
            UIControl.UpdateSelfWeights()
        End If
    End Sub

    ''' <summary>
    ''' Opens the section database as a modal dialog owned by the main form, preset to the material
    ''' type of item 0 and showing its current section.
    ''' </summary>
    Private Sub Button_SelectSection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_SelectSection.Click
        Dim uiMember As clsUIMember = _oSelectedUIObjects(0)
        Dim DatabaseMaterialType As frmSectionDatabase.MaterialTypes
        If TypeOf uiMember Is clsUISteelMember Then DatabaseMaterialType = frmSectionDatabase.MaterialTypes.Steel
        If TypeOf uiMember Is clsUITimberMember Then DatabaseMaterialType = frmSectionDatabase.MaterialTypes.Timber
        If TypeOf uiMember Is clsUIConcreteMember Then DatabaseMaterialType = frmSectionDatabase.MaterialTypes.Concrete

        Dim oSectionDatabase As New frmSectionDatabase
        oSectionDatabase.oLanguage = UIControl.oLanguage
        UIControl.oMainForm.AddOwnedForm(oSectionDatabase)
        oSectionDatabase.MaterialType = DatabaseMaterialType
        oSectionDatabase.CurrentSection = uiMember.Section
        oSectionDatabase.SelectedGroup = ""
        oSectionDatabase.SelectedSection = ""
        oSectionDatabase.ShowDialog()

        ' Applies only when the dialog was not cancelled and a section was actually chosen.
        If oSectionDatabase.Cancelled = False And Not (oSectionDatabase.SectionToModel Is Nothing) Then

            UIControl.SaveUndoModel()
            ' The dialog kept the type of item 0: members whose section already has the chosen
            ' section's material type get the new section, and the others are left as they are.
            ' For concrete, each matching member is cast to clsUIConcreteMember, which relies on
            ' it being a concrete member, and its rebar table is rebuilt.
            If oSectionDatabase.MaterialType = DatabaseMaterialType Then
                For Each uiMember In Me._oSelectedUIObjects
                    If uiMember.Section.MaterialType = oSectionDatabase.SectionToModel.MaterialType Then
                        uiMember.Section = oSectionDatabase.SectionToModel
                        If DatabaseMaterialType = frmSectionDatabase.MaterialTypes.Concrete Then
                            Dim ccm = DirectCast(uiMember, clsUIConcreteMember)
                            ccm.UpdateRebarTable()
                        End If
                    End If
                Next
            Else
                ' The user switched material type in the dialog: each member of a different type
                ' is converted through ConvertMemberType, and the selection is cleared afterwards.
                For Each uiMember In Me._oSelectedUIObjects
                    If uiMember.Section.MaterialType <> oSectionDatabase.SectionToModel.MaterialType Then
                        UIControl.ConvertMemberType(uiMember, oSectionDatabase.SectionToModel)
                    End If
                Next
                UIControl.SelectObject(Nothing, False)
            End If

            UIControl.UpdateSelfWeights()
            UIControl.UpdateModel(False)
        End If
        ' The dialog is released and disposed whether or not a change was applied.
        UIControl.oMainForm.RemoveOwnedForm(oSectionDatabase)
        oSectionDatabase.Dispose()
    End Sub

    ''' <summary>
    ''' Uses the same flow as the section picker, but with the material database and clsMaterial
    ''' types.
    ''' </summary>
    Private Sub Button_SelectMaterial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_SelectMaterial.Click
        Dim uiMember As clsUIMember = _oSelectedUIObjects(0)
        Dim DatabaseMaterialType As clsMaterial.MaterialTypes
        If TypeOf uiMember Is clsUISteelMember Then DatabaseMaterialType = clsMaterial.MaterialTypes.Steel
        If TypeOf uiMember Is clsUITimberMember Then DatabaseMaterialType = clsMaterial.MaterialTypes.Timber
        If TypeOf uiMember Is clsUIConcreteMember Then DatabaseMaterialType = clsMaterial.MaterialTypes.Concrete

        Dim oMaterialDatabase As New frmMaterialDataBase
        oMaterialDatabase.oLanguage = UIControl.oLanguage
        oMaterialDatabase.MaterialType = DatabaseMaterialType
        oMaterialDatabase.SelectedMaterial = ""
        oMaterialDatabase.CurrentMaterial = uiMember.Material
        UIControl.oMainForm.AddOwnedForm(oMaterialDatabase)
        oMaterialDatabase.ShowDialog()
        ' A chosen material of type Undefined counts as no selection, so nothing is changed.
        If (oMaterialDatabase.Cancelled = False) AndAlso (oMaterialDatabase.MaterialToModel.MaterialType <> clsMaterial.MaterialTypes.Undefined) Then

            UIControl.SaveUndoModel()
            If Not (oMaterialDatabase.MaterialToModel Is Nothing) And oMaterialDatabase.MaterialType = DatabaseMaterialType Then
                For Each uiMember In Me._oSelectedUIObjects
                    If uiMember.Material.MaterialType = oMaterialDatabase.MaterialToModel.MaterialType Then
                        uiMember.Material = oMaterialDatabase.MaterialToModel
                    End If
                Next
            End If

            ' When the user switched type in the dialog, members of another type are converted
            ' instead of being assigned the material.
            If oMaterialDatabase.MaterialType <> DatabaseMaterialType Then
                For Each uiMember In Me._oSelectedUIObjects
                    If uiMember.Material.MaterialType <> oMaterialDatabase.MaterialToModel.MaterialType Then
                        UIControl.ConvertMemberType(uiMember, oMaterialDatabase.MaterialToModel)
                    End If
                Next
                UIControl.SelectObject(Nothing, False)
            End If

            UIControl.UpdateSelfWeights()
            UIControl.UpdateModel(False)
        End If
        UIControl.oMainForm.RemoveOwnedForm(oMaterialDatabase)
        oMaterialDatabase.Dispose()
    End Sub

    ''' <summary>
    ''' Collects all six start checkboxes; with several members selected only flag iFlag is written.
    ''' </summary>
    Private Sub SetReleasesStart(ByVal iFlag As Integer)
        'Starts
        Dim sStartReleases As String = ""
        Dim A_XS As Integer = BooleanToInteger(CheckBox_UXs.Checked)
        Dim A_YS As Integer = BooleanToInteger(CheckBox_UYs.Checked)
        Dim A_ZS As Integer = BooleanToInteger(CheckBox_UZs.Checked)
        Dim D_XS As Integer = BooleanToInteger(CheckBox_RXs.Checked)
        Dim D_YS As Integer = BooleanToInteger(CheckBox_RYs.Checked)
        Dim D_ZS As Integer = BooleanToInteger(CheckBox_RZs.Checked)

        ' Must keep the field order that setReleaseCheckBoxes reads. With only Rz checked this
        ' gives "0;0;0;0;0;1". With one member selected the whole string is written.
        sStartReleases = A_XS & ";" & A_YS & ";" & A_ZS & ";" & D_XS & ";" & D_YS & ";" & D_ZS

        ' Every selected member is written, then the model is refreshed; no undo snapshot is taken
        ' for release edits.
        For Each uiMember As clsUIMember In Me._oSelectedUIObjects
            uiMember.StartRelease = MergedReleases(uiMember.StartRelease, sStartReleases, iFlag)
        Next
        UIControl.UpdateModel(False)
    End Sub

    ''' <summary>
    ''' The shown releases, or with several members selected only flag iFlag of them written into
    ''' the member's own releases.
    ''' </summary>
    Private Function MergedReleases(ByVal sReleases As String, ByVal sShown As String, ByVal iFlag As Integer) As String
        ' With one member selected, or a member string without ';', the shown string replaces the
        ' member's string. With several selected, only field iFlag is copied: member
        ' "1;0;0;0;0;0", shown "0;0;0;0;0;1" and iFlag 5 give "1;0;0;0;0;1".
        If Not (MultipleSelected And sReleases.Contains(";")) Then Return sShown
        Dim s() As String = sReleases.Split(";")
        s(iFlag) = sShown.Split(";")(iFlag)
        Return String.Join(";", s)
    End Function

    ''' <summary>
    ''' The mirror of SetReleasesStart, merging the end checkboxes into each member's EndRelease.
    ''' </summary>
    Private Sub SetReleasesEnd(ByVal iFlag As Integer)
        'Ends
        Dim sEndReleases As String = ""
        Dim A_XE As Integer = BooleanToInteger(CheckBox_UXe.Checked)
        Dim A_YE As Integer = BooleanToInteger(CheckBox_UYe.Checked)
        Dim A_ZE As Integer = BooleanToInteger(CheckBox_UZe.Checked)
        Dim D_XE As Integer = BooleanToInteger(CheckBox_RXe.Checked)
        Dim D_YE As Integer = BooleanToInteger(CheckBox_RYe.Checked)
        Dim D_ZE As Integer = BooleanToInteger(CheckBox_RZe.Checked)

        ' Same order as the start string.
        sEndReleases = A_XE & ";" & A_YE & ";" & A_ZE & ";" & D_XE & ";" & D_YE & ";" & D_ZE

        For Each uiMember As clsUIMember In Me._oSelectedUIObjects
            uiMember.EndRelease = MergedReleases(uiMember.EndRelease, sEndReleases, iFlag)
        Next
        UIControl.UpdateModel(False)
    End Sub

    ''' <summary>
    ''' Each release checkbox passes its field position: Ux, Uy and Uz are 0 to 2, and Rx, Ry and Rz
    ''' are 3 to 5. These events also fire when UpdateForm sets the boxes, but AllowUpdate is False
    ''' then.
    ''' </summary>
    Private Sub CheckBox_UXs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_UXs.CheckedChanged
        If AllowUpdate = True Then
            SetReleasesStart(0)
        End If
    End Sub

    Private Sub CheckBox_UYs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_UYs.CheckedChanged
        If AllowUpdate = True Then SetReleasesStart(1)
    End Sub

    Private Sub CheckBox_UZs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_UZs.CheckedChanged
        If AllowUpdate = True Then SetReleasesStart(2)
    End Sub

    Private Sub CheckBox_RXs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_RXs.CheckedChanged
        If AllowUpdate = True Then SetReleasesStart(3)
    End Sub

    Private Sub CheckBox_RYs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_RYs.CheckedChanged
        If AllowUpdate = True Then SetReleasesStart(4)
    End Sub

    Private Sub CheckBox_RZs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_RZs.CheckedChanged
        If AllowUpdate = True Then SetReleasesStart(5)
    End Sub

    Private Sub CheckBox_UXe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_UXe.CheckedChanged
        If AllowUpdate = True Then SetReleasesEnd(0)
    End Sub

    Private Sub CheckBox_UYe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_UYe.CheckedChanged
        If AllowUpdate = True Then SetReleasesEnd(1)
    End Sub

    Private Sub CheckBox_UZe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_UZe.CheckedChanged
        If AllowUpdate = True Then SetReleasesEnd(2)
    End Sub

    Private Sub CheckBox_RXe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_RXe.CheckedChanged
        If AllowUpdate = True Then SetReleasesEnd(3)
    End Sub

    Private Sub CheckBox_RYe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_RYe.CheckedChanged
        If AllowUpdate = True Then SetReleasesEnd(4)
    End Sub

    Private Sub CheckBox_RZe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_RZe.CheckedChanged
        If AllowUpdate = True Then SetReleasesEnd(5)
    End Sub

    ''' <summary>
    ''' Clicks on this label and on the picture box do nothing.
    ''' </summary>
    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_StartNode.Click

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
End Class
