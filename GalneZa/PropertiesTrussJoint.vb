' Shows and edits the properties of the selected truss joints: name, weld value, gap or overlap,
' and which steel member fills each of the chord, diagonal 1/2 and vertical 3/4 roles. The caller
' sets SelectedUIObjects, and UpdateForm copies one joint's values into the controls, or blanks
' them when several are selected. The event handlers then write edits back to every selected joint
' and call AnalyzeTrussJoint(False) after each change. The AllowUpdate flag is shared by all
' handlers and is held False while code sets control values, so those changes are not written back
' to the joints.
Imports JalmeTra

Public Class PropertiesTrussJoint

    ''' <summary>
    ''' Guard flag that every handler checks before writing to the joints. It starts False, so
    ''' nothing is written until UpdateForm has run with a non-Nothing selection.
    ''' </summary>
    Dim AllowUpdate As Boolean
    Public UIControl As StaticsUI
    ''' <summary>
    ''' True when more than one object is selected. Only UpdateForm reads it, to decide between
    ''' showing one joint's values and blanking the fields.
    ''' </summary>
    Dim MultipleSelected As Boolean = False

    Private Sub PropertiesTrussJoint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdateForm()
    End Sub

    Public Sub UpdateLanguage()
        ' Captions come from the language table by line number. The role labels get suffixes 0 to
        ' 4 so the chord, diagonals and verticals can be told apart on screen.
        GroupBoxProperties.Text = UIControl.oLanguage.GiveLine(741)
        RadioButtonGap.Text = UIControl.oLanguage.GiveLine(738)
        RadioButtonOverlap.Text = UIControl.oLanguage.GiveLine(739)
        LabelWeld.Text = UIControl.oLanguage.GiveLine(740)
        LabelDiagonal1.Text = UIControl.oLanguage.GiveLine(742) + " 1"
        LabelDiagonal2.Text = UIControl.oLanguage.GiveLine(742) + " 2"
        LabelVertical3.Text = UIControl.oLanguage.GiveLine(743) + " 3"
        LabelVertical4.Text = UIControl.oLanguage.GiveLine(743) + " 4"
        LabelChord.Text = UIControl.oLanguage.GiveLine(744) + " 0"
        Me.Text = UIControl.oLanguage.GiveLine(858)
        LabelName.Text = UIControl.oLanguage.GiveLine(493)
    End Sub

    Public Sub UpdateForm()
        ' Captions are refreshed on every form update, so a language switch shows up the next time
        ' the form is updated.
        UpdateLanguage()

        MultipleSelected = False

        Dim i As Integer
        Dim oTrussJoint As clsUITrussJoint

        ' With no selection list the controls are left untouched and AllowUpdate keeps its
        ' previous value.
        If _oSelectedUIObjects IsNot Nothing Then

            AllowUpdate = False ' prevent update during form update

            'see if multiple selection
            If _oSelectedUIObjects.Count > 1 Then
                MultipleSelected = True
            End If

            If MultipleSelected = False And SelectedUIObjects.Count = 1 Then
                ' Every selected object must be a clsUITrussJoint. This assignment and the
                ' DirectCasts in the handlers fail on any other type.
                oTrussJoint = _oSelectedUIObjects(0)

                TextBoxName.Text = oTrussJoint.Name
                TextBoxWelda.Text = oTrussJoint.Welda
                ' Gap holds both modes through its sign: a positive value is a gap and a
                ' non-positive value is an overlap. Both text boxes get the same magnitude, so
                ' switching radio buttons starts from the current value. For example, Gap = -4
                ' checks Overlap and shows 4 in both boxes.
                If oTrussJoint.Gap > 0 Then
                    TextBoxGap.Text = oTrussJoint.Gap
                    RadioButtonGap.Checked = True
                    TextBoxOverlap.Text = oTrussJoint.Gap


                Else
                    TextBoxOverlap.Text = -oTrussJoint.Gap
                    RadioButtonOverlap.Checked = True
                    TextBoxGap.Text = -oTrussJoint.Gap
                End If

                ' Rebuilds the member lists in the five combo boxes. That call ends by setting
                ' AllowUpdate True, so the next line switches it off again before the selections
                ' below are set; otherwise each assignment would fire a handler and write back to
                ' the joint.
                UpdateMemberSelectionList()
                AllowUpdate = False
                ' The diagonal and vertical boxes are reset to the " - " entry so that any role
                ' the joint leaves empty shows as unset. The chord box is not reset here and keeps
                ' the index chosen in UpdateMemberSelectionList if no member matches.
                ComboBoxDiagonal1.SelectedIndex = 0
                ComboBoxDiagonal2.SelectedIndex = 0
                ComboBoxVertical3.SelectedIndex = 0
                ComboBoxVertical4.SelectedIndex = 0

                ' The counter starts at 1 because entry 0 in each combo box is the " - "
                ' placeholder, so member k of MemberList sits at index k+1. The match uses
                ' reference identity (Is), not the member name.
                i = 1
                For Each oMember In UIControl.DataModel.MemberList

                    If oTrussJoint.Chord Is oMember Then
                        ComboBoxchord.SelectedIndex = i
                    End If
                    If oTrussJoint.Diagonal1 Is oMember Then
                        ComboBoxDiagonal1.SelectedIndex = i
                    End If
                    If oTrussJoint.Diagonal2 Is oMember Then
                        ComboBoxDiagonal2.SelectedIndex = i
                    End If
                    If oTrussJoint.Vertical3 Is oMember Then
                        ComboBoxVertical3.SelectedIndex = i
                    End If
                    If oTrussJoint.Vertical4 Is oMember Then
                        ComboBoxVertical4.SelectedIndex = i
                    End If
                    i = i + 1
                Next
            Else
                ' With several joints selected no single value is shown; an edit then applies to
                ' all of them.
                TextBoxName.Text = ""
                TextBoxOverlap.Text = ""
                TextBoxGap.Text = ""
                TextBoxWelda.Text = ""
            End If


            ' Mono keeps Modified when Text is set, so shown values count as unedited.
            TextBoxName.Modified = False : TextBoxWelda.Modified = False : TextBoxGap.Modified = False : TextBoxOverlap.Modified = False
            AllowUpdate = True
        End If
    End Sub

    Public Sub UpdateMemberSelectionList()

        ' Setting DataSource and SelectedIndex below raises SelectedIndexChanged, so updates stay
        ' suppressed until the end of this method.
        AllowUpdate = False ' prevent update during form update

        ' The current selections are saved so they can be restored after the lists are rebuilt, as
        ' long as they are still in range.
        Dim iChordSel As Integer = ComboBoxchord.SelectedIndex
        Dim iDiagonal1Sel As Integer = ComboBoxDiagonal1.SelectedIndex
        Dim iDiagonal2Sel As Integer = ComboBoxDiagonal2.SelectedIndex
        Dim iVertical3Sel As Integer = ComboBoxVertical3.SelectedIndex
        Dim iVertical4Sel As Integer = ComboBoxVertical4.SelectedIndex


        ' VB array bounds are inclusive, so this gives Count+1 slots: slot 0 for " - " and one
        ' slot per member. With 3 members the list is " - ", m1, m2, m3.
        Dim arrayList(UIControl.DataModel.MemberList.Count) As String
        Dim i As Integer

        i = 1
        arrayList(0) = " - "

        For Each oMember In UIControl.DataModel.MemberList
            arrayList(i) = oMember.Name
            i = i + 1
        Next

        ' Each combo box gets its own BindingContext. All five share the same array as DataSource,
        ' and with a shared context WinForms would use one CurrencyManager, so changing one box's
        ' selection would change all five.
        ComboBoxchord.BindingContext = New BindingContext()

        ComboBoxDiagonal1.BindingContext = New BindingContext()
        ComboBoxDiagonal2.BindingContext = New BindingContext()
        ComboBoxVertical3.BindingContext = New BindingContext()
        ComboBoxVertical4.BindingContext = New BindingContext()

        ComboBoxchord.DataSource = arrayList

        ComboBoxDiagonal1.DataSource = arrayList
        ComboBoxDiagonal2.DataSource = arrayList
        ComboBoxVertical3.DataSource = arrayList
        ComboBoxVertical4.DataSource = arrayList


        ' When at least one member exists, the saved chord index is replaced by 1, which is the
        ' first member in the list.
        If arrayList.Length > 1 Then
            iChordSel = 1
        End If

        ' A saved index is restored only if it is above the placeholder and still inside the new
        ' list; otherwise the box falls back to " - ". For example, a saved index of 4 after the
        ' list shrinks to 3 entries becomes 0.
        If iChordSel > 0 And iChordSel < arrayList.Length Then
            ComboBoxchord.SelectedIndex = iChordSel
        Else
            ComboBoxchord.SelectedIndex = 0
        End If

        If iDiagonal1Sel > 0 And iDiagonal1Sel < arrayList.Length Then
            ComboBoxDiagonal1.SelectedIndex = iDiagonal1Sel
        Else
            ComboBoxDiagonal1.SelectedIndex = 0
        End If

        If iDiagonal2Sel > 0 And iDiagonal2Sel < arrayList.Length Then
            ComboBoxDiagonal2.SelectedIndex = iDiagonal2Sel
        Else
            ComboBoxDiagonal2.SelectedIndex = 0
        End If

        If iVertical3Sel > 0 And iVertical3Sel < arrayList.Length Then
            ComboBoxVertical3.SelectedIndex = iVertical3Sel
        Else
            ComboBoxVertical3.SelectedIndex = 0
        End If

        If iVertical4Sel > 0 And iVertical4Sel < arrayList.Length Then
            ComboBoxVertical4.SelectedIndex = iVertical4Sel
        Else
            ComboBoxVertical4.SelectedIndex = 0
        End If
        ' Turns updates back on. Callers that go on to set selections must switch it off again, as
        ' UpdateForm does.
        AllowUpdate = True
    End Sub

#Region "Menu items"
    Private Sub TextBoxName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxName.Leave
        ' Modified is True only after user typing. This check keeps a focus change on an unedited
        ' box from writing the displayed, or blank, value to every selected joint.
        If AllowUpdate AndAlso TextBoxName.Modified Then
            ' Cleared first so a second Leave without new typing does nothing.
            TextBoxName.Modified = False

            For Each oObject In Me._oSelectedUIObjects
                DirectCast(oObject, clsUITrussJoint).Name = TextBoxName.Text
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If
    End Sub

    ' change object name on keydown enter
    Private Sub TextBoxName_Keydown(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) _
                                 Handles TextBoxName.KeyDown
        ' Enter applies the name straight away without checking Modified, so pressing it on an
        ' unchanged box writes the shown text again.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return) AndAlso AllowUpdate Then

            For Each oObject In Me._oSelectedUIObjects
                DirectCast(oObject, clsUITrussJoint).Name = TextBoxName.Text
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If
    End Sub

    Private Sub TextBoxWelda_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxWelda.Leave
        If AllowUpdate AndAlso TextBoxWelda.Modified Then
            TextBoxWelda.Modified = False
            Dim dValue As Double
            For Each oObject In Me._oSelectedUIObjects
                Dim oMember As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)

                ' The text is parsed again for each joint; every joint gets the same value.
                dValue = ZenneVan.clsTextConversion.StringToDouble(TextBoxWelda.Text)

                ' Weld values are kept at 1 or more; zero, negative or unparsable-to-small input
                ' all become 1.
                If dValue <= 1 Then dValue = 1

                oMember.Welda = dValue
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If
    End Sub

    ' change weld on keydown enter
    Private Sub TextBoxWelda_Keydown(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) _
                                 Handles TextBoxWelda.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return) AndAlso AllowUpdate Then
            Dim dValue As Double
            For Each oObject In Me._oSelectedUIObjects
                Dim oMember As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)

                dValue = ZenneVan.clsTextConversion.StringToDouble(TextBoxWelda.Text)

                If dValue <= 1 Then dValue = 1

                oMember.Welda = dValue
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If
    End Sub

    Private Sub TextBoxGap_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxGap.Leave
        If AllowUpdate AndAlso TextBoxGap.Modified Then
            TextBoxGap.Modified = False
            Dim dValue As Double
            For Each oObject In Me._oSelectedUIObjects
                Dim oMember As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)

                dValue = ZenneVan.clsTextConversion.StringToDouble(TextBoxGap.Text)

                ' A gap is kept at 1 or more so it stays positive and the sign convention still
                ' reads it as a gap.
                If dValue < 1 Then dValue = 1

                oMember.Gap = dValue
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If
    End Sub

    ' change gap on keydown enter
    Private Sub TextBoxGap_Keydown(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) _
                                 Handles TextBoxGap.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return) AndAlso AllowUpdate Then
            Dim dValue As Double

            For Each oObject In Me._oSelectedUIObjects
                Dim oMember As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)

                dValue = ZenneVan.clsTextConversion.StringToDouble(TextBoxGap.Text)

                If dValue < 1 Then dValue = 1

                oMember.Gap = dValue
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If
    End Sub

    Private Sub TextBoxOverlap_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOverlap.Leave
        If AllowUpdate AndAlso TextBoxOverlap.Modified Then
            TextBoxOverlap.Modified = False
            Dim dValue As Double
            For Each oObject In Me._oSelectedUIObjects
                Dim oMember As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)

                dValue = ZenneVan.clsTextConversion.StringToDouble(TextBoxOverlap.Text)

                ' The overlap is entered as a positive amount and stored as a negative Gap. An
                ' entry of 3 becomes Gap = -3, and anything below 1 becomes -1.
                If dValue < 1 Then dValue = 1

                oMember.Gap = -dValue
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If
    End Sub

    ' change overlap on keydown enter
    Private Sub TextBoxOverlap_Keydown(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) _
                                 Handles TextBoxOverlap.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return) AndAlso AllowUpdate Then
            Dim dValue As Double

            For Each oObject In Me._oSelectedUIObjects
                Dim oMember As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)

                dValue = ZenneVan.clsTextConversion.StringToDouble(TextBoxOverlap.Text)

                If dValue < 1 Then dValue = 1

                oMember.Gap = -dValue
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If
    End Sub

    ''' <summary>
    ''' Only RadioButtonGap is handled. Checking Overlap unchecks Gap and raises this same event,
    ''' which lands in the Else branch.
    ''' </summary>
    Private Sub RadioButtonGap_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButtonGap.CheckedChanged
        If AllowUpdate Then
            If RadioButtonGap.Checked Then
                For Each oObject In Me._oSelectedUIObjects
                    Dim oMember As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)

                    ' Switching modes takes the magnitude from the box of the newly chosen mode.
                    ' The result is then clamped so a gap is at least 1 and an overlap at most -1,
                    ' keeping the sign meaningful.
                    oMember.Gap = ZenneVan.clsTextConversion.StringToDouble(TextBoxGap.Text)

                    If oMember.Gap <= 1 Then oMember.Gap = 1

                Next
            Else
                For Each oObject In Me._oSelectedUIObjects
                    Dim oMember As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)

                    oMember.Gap = -1 * ZenneVan.clsTextConversion.StringToDouble(TextBoxOverlap.Text)

                    If oMember.Gap >= -1 Then oMember.Gap = -1

                Next
            End If

            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If
    End Sub
    Private Sub ComboBoxchord_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxchord.SelectedIndexChanged
        If AllowUpdate Then

            For Each oObject In Me._oSelectedUIObjects
                Dim oJoint As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)
                ' Choosing " - " for the chord leaves the joint's chord unchanged, unlike the
                ' other roles, which are cleared. SetJointNode is called only when a chord is
                ' assigned.
                If ComboBoxchord.SelectedIndex <> 0 Then
                    ' Combo index minus one gives the position in MemberList, undoing the
                    ' placeholder offset.
                    oJoint.Chord = DirectCast(UIControl.DataModel.MemberList.Item(ComboBoxchord.SelectedIndex - 1), clsUISteelMember)
                    oJoint.SetJointNode()
                End If
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If

    End Sub

    Private Sub ComboBoxDiagonal1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxDiagonal1.SelectedIndexChanged
        If AllowUpdate Then

            For Each oObject In Me._oSelectedUIObjects
                Dim oJoint As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)
                If ComboBoxDiagonal1.SelectedIndex <> 0 Then
                    oJoint.Diagonal1 = DirectCast(UIControl.DataModel.MemberList.Item(ComboBoxDiagonal1.SelectedIndex - 1), clsUISteelMember)
                    ' A diagonal and vertical 4 are not kept together on a joint. Assigning a
                    ' diagonal removes vertical 4, and the box is reset with updates off so its
                    ' own handler does not run.
                    If oJoint.Vertical4 IsNot Nothing Then
                        oJoint.Vertical4 = Nothing
                        AllowUpdate = False
                        ComboBoxVertical4.SelectedIndex = 0
                        AllowUpdate = True
                    End If
                Else
                    oJoint.Diagonal1 = Nothing
                End If
                oJoint.SetJointNode()
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If

    End Sub
    Private Sub ComboBoxDiagonal2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxDiagonal2.SelectedIndexChanged
        If AllowUpdate Then

            For Each oObject In Me._oSelectedUIObjects
                Dim oJoint As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)
                If ComboBoxDiagonal2.SelectedIndex <> 0 Then
                    oJoint.Diagonal2 = DirectCast(UIControl.DataModel.MemberList.Item(ComboBoxDiagonal2.SelectedIndex - 1), clsUISteelMember)
                    If oJoint.Vertical4 IsNot Nothing Then
                        oJoint.Vertical4 = Nothing
                        AllowUpdate = False
                        ComboBoxVertical4.SelectedIndex = 0
                        AllowUpdate = True
                    End If
                Else
                    oJoint.Diagonal2 = Nothing
                End If
                oJoint.SetJointNode()
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If

    End Sub
    ''' <summary>
    ''' The reverse rule: assigning vertical 4 clears both diagonals, but only when Diagonal1 is
    ''' set; a joint with just Diagonal2 keeps it.
    ''' </summary>
    Private Sub ComboBoxvertical4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxVertical4.SelectedIndexChanged
        If AllowUpdate Then

            For Each oObject In Me._oSelectedUIObjects
                Dim oJoint As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)
                If ComboBoxVertical4.SelectedIndex <> 0 Then
                    oJoint.Vertical4 = DirectCast(UIControl.DataModel.MemberList.Item(ComboBoxVertical4.SelectedIndex - 1), clsUISteelMember)
                    If oJoint.Diagonal1 IsNot Nothing Then
                        oJoint.Diagonal1 = Nothing
                        oJoint.Diagonal2 = Nothing
                        AllowUpdate = False
                        ComboBoxDiagonal1.SelectedIndex = 0
                        ComboBoxDiagonal2.SelectedIndex = 0
                        AllowUpdate = True
                    End If
                Else
                    oJoint.Vertical4 = Nothing
                End If
                ' The joint node is recomputed after every role change, including clearing a role.
                oJoint.SetJointNode()
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If

    End Sub
    ''' <summary>
    ''' Vertical 3 has no exclusion rule and can sit alongside any other role.
    ''' </summary>
    Private Sub ComboBoxvertical3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxVertical3.SelectedIndexChanged
        If AllowUpdate Then

            For Each oObject In Me._oSelectedUIObjects
                Dim oJoint As clsUITrussJoint = DirectCast(oObject, clsUITrussJoint)
                If ComboBoxVertical3.SelectedIndex <> 0 Then
                    oJoint.Vertical3 = DirectCast(UIControl.DataModel.MemberList.Item(ComboBoxVertical3.SelectedIndex - 1), clsUISteelMember)
                Else
                    oJoint.Vertical3 = Nothing
                End If
                oJoint.SetJointNode()
            Next
            UIControl.oTrussJointDesignControl.AnalyzeTrussJoint(False)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Holds the objects the form edits. UpdateForm must be called after setting it, because the
    ''' setter does not refresh the controls.
    ''' </summary>
    Public Property SelectedUIObjects() As List(Of clsUIObject)
        Get
            Return _oSelectedUIObjects
        End Get
        Set(ByVal value As List(Of clsUIObject))
            _oSelectedUIObjects = value
        End Set
    End Property

    Private _oSelectedUIObjects As List(Of clsUIObject)

End Class
