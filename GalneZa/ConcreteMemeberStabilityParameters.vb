''' <summary>
''' Connects a form's buckling controls to a JalmeTra.clsUIConcreteMember and keeps the two in sync
''' in both directions, separately for the Y and Z directions. UpdateControl copies the member's
''' buckling type, buckling length, column counts and manual-length settings into the radio buttons,
''' text boxes, check boxes and combo boxes. Each control event handler writes the user's choice
''' back to the member and calls UpdateModel. UpdateModel pushes the member to UIControl and re-runs
''' the analysis on DesignControl. The AllowModelUpdate flag is the shared gate: it is False while
''' UpdateControl fills the controls, so the events those assignments raise do not write back to the
''' model.
''' </summary>
Public Class ConcreteMemeberStabilityParameters

    Public UIControl As StaticsUI
    Public UIObject As JalmeTra.clsUIConcreteMember
    ''' <summary>
    ''' Starts False, so no handler writes to the model until UpdateControl has finished filling the
    ''' controls for a non-null UIObject.
    ''' </summary>
    Private _bAllowModelUpdate As Boolean = False

    Public Sub New(oUIObject As JalmeTra.clsUIConcreteMember)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        UIObject = oUIObject
        ' UpdateLanguage reads UIControl.oLanguage, so captions are applied here only when
        ' UIControl is already non-null; otherwise UpdateLanguage must be called after UIControl
        ' is assigned.
        If UIControl IsNot Nothing Then UpdateLanguage()

    End Sub

    ''' <summary>
    ''' Leaves UIObject Nothing and AllowModelUpdate False, so the handlers do nothing until a
    ''' member is assigned and UpdateControl runs, unless AllowModelUpdate is set from outside.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Read by every handler and by UpdateModel; set False and then True around UpdateControl, and
    ''' can also be set by callers.
    ''' </summary>
    Public Property AllowModelUpdate() As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowModelUpdate = value
        End Set
    End Property


    ''' <summary>
    ''' Used by UpdateModel to re-run the beam analysis and repaint, and by UpdateControl to set
    ''' combo box selections, so it must be assigned before either runs.
    ''' </summary>
    Private _oDesignControl As ConcreteMemberDesignControl

    Public Property DesignControl() As ConcreteMemberDesignControl
        Get
            Return _oDesignControl
        End Get
        Set(ByVal Value As ConcreteMemberDesignControl)
            _oDesignControl = Value

        End Set
    End Property
    ''' <summary>
    ''' Fills the controls from UIObject. Buckling type codes map to radio buttons 1 to 7 in the
    ''' order N10, N07, N05, S10, S20, NM, SM for each direction.
    ''' </summary>
    Public Sub UpdateControl()

        ' Assigning Checked and Text below raises the controls' events; with the flag False their
        ' handlers return at once instead of writing the values back and re-analysing.
        AllowModelUpdate = False
        If UIObject IsNot Nothing Then
            If UIObject.BucklingTypeY = 1 Then BYLenghtN10.Checked = True
            If UIObject.BucklingTypeY = 2 Then BYLenghtN07.Checked = True
            If UIObject.BucklingTypeY = 3 Then BYLenghtN05.Checked = True
            If UIObject.BucklingTypeY = 4 Then BYLenghtS10.Checked = True
            If UIObject.BucklingTypeY = 5 Then BYLenghtS20.Checked = True
            ' In a single-line If, both statements after Then are conditional, so the manual text
            ' box is filled from the stored length only when type 6 or 7 is selected.
            If UIObject.BucklingTypeY = 6 Then BYLenghtNM.Checked = True : BYManualN.Text = UIObject.BucklingLenghtY
            If UIObject.BucklingTypeY = 7 Then BYLenghtSM.Checked = True : BYManualS.Text = UIObject.BucklingLenghtY

            If UIObject.BucklingTypeZ = 1 Then BZLenghtN10.Checked = True
            If UIObject.BucklingTypeZ = 2 Then BZLenghtN07.Checked = True
            If UIObject.BucklingTypeZ = 3 Then BZLenghtN05.Checked = True
            If UIObject.BucklingTypeZ = 4 Then BZLenghtS10.Checked = True
            If UIObject.BucklingTypeZ = 5 Then BZLenghtS20.Checked = True
            If UIObject.BucklingTypeZ = 6 Then BZLenghtNM.Checked = True : BZManualN.Text = UIObject.BucklingLenghtZ
            If UIObject.BucklingTypeZ = 7 Then BZLenghtSM.Checked = True : BZManualS.Text = UIObject.BucklingLenghtZ

            ' The column-count combo box is enabled for types 4, 5 and 7 and disabled for 1, 2, 3
            ' and 6. This is the same rule the radio button handlers apply.
            If UIObject.BucklingTypeY = 1 Then ComboBoxColumnsNY.Enabled = False
            If UIObject.BucklingTypeY = 2 Then ComboBoxColumnsNY.Enabled = False
            If UIObject.BucklingTypeY = 3 Then ComboBoxColumnsNY.Enabled = False
            If UIObject.BucklingTypeY = 4 Then ComboBoxColumnsNY.Enabled = True
            If UIObject.BucklingTypeY = 5 Then ComboBoxColumnsNY.Enabled = True
            If UIObject.BucklingTypeY = 6 Then ComboBoxColumnsNY.Enabled = False
            If UIObject.BucklingTypeY = 7 Then ComboBoxColumnsNY.Enabled = True

            If UIObject.BucklingTypeZ = 1 Then ComboBoxColumnsNZ.Enabled = False
            If UIObject.BucklingTypeZ = 2 Then ComboBoxColumnsNZ.Enabled = False
            If UIObject.BucklingTypeZ = 3 Then ComboBoxColumnsNZ.Enabled = False
            If UIObject.BucklingTypeZ = 4 Then ComboBoxColumnsNZ.Enabled = True
            If UIObject.BucklingTypeZ = 5 Then ComboBoxColumnsNZ.Enabled = True
            If UIObject.BucklingTypeZ = 6 Then ComboBoxColumnsNZ.Enabled = False
            If UIObject.BucklingTypeZ = 7 Then ComboBoxColumnsNZ.Enabled = True

            ' The stored column counts are passed to DesignControl together with each combo box,
            ' so DesignControl must be set before UpdateControl runs.
            DesignControl.SetComboboxSelectedValue(ComboBoxColumnsNY, UIObject.NumberOfColumnsY)
            DesignControl.SetComboboxSelectedValue(ComboBoxColumnsNZ, UIObject.NumberOfColumnsZ)

            ' Both values of the flag are handled, so the check box and the enabled state of its
            ' text box always match the member.
            If UIObject.UseManualBucklingLenghtY Then
                CheckBox_ManY.Checked = True
                TextBox_ManLenghtY.Enabled = True
            End If

            If UIObject.UseManualBucklingLenghtY = False Then
                CheckBox_ManY.Checked = False
                TextBox_ManLenghtY.Enabled = False
            End If

            If UIObject.UseManualBucklingLenghtZ Then
                CheckBox_ManZ.Checked = True
                TextBox_ManLenghtZ.Enabled = True
            End If

            If UIObject.UseManualBucklingLenghtZ = False Then
                CheckBox_ManZ.Checked = False
                TextBox_ManLenghtZ.Enabled = False
            End If

            ' The manual lengths are copied even when their check box is off, so a stored value
            ' stays visible in the disabled text box.
            TextBox_ManLenghtY.Text = UIObject.ManualBucklingLenghtY
            TextBox_ManLenghtZ.Text = UIObject.ManualBucklingLenghtZ

            ' Updates are re-enabled only inside the null check; if UIObject is Nothing, the flag
            ' stays False after the call.
            AllowModelUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Captions come from UIControl.oLanguage by line index. Both column labels share one entry and
    ''' both manual check boxes share another.
    ''' </summary>
    Public Sub UpdateLanguage()
        BucklingYBox.Text = UIControl.oLanguage.GiveLine(227)
        BucklingZBox.Text = UIControl.oLanguage.GiveLine(230)
        LabelColumnsN1.Text = UIControl.oLanguage.GiveLine(232)
        LabelCoulmnsN2.Text = UIControl.oLanguage.GiveLine(232)
        CheckBox_ManY.Text = UIControl.oLanguage.GiveLine(228)
        CheckBox_ManZ.Text = UIControl.oLanguage.GiveLine(228)
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Each buckling radio handler records a type code and a length factor for its direction. The
    ''' model fields are written when the button is checked and also when it is unchecked; only the
    ''' combo box state depends on sender.checked.
    ''' </summary>
    Private Sub BYLenghtN10_CheckedChanged(sender As Object, e As EventArgs) Handles BYLenghtN10.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeY = 1
        UIObject.BucklingLenghtY = 1
        ' sender is typed Object, so .checked is resolved at run time against the radio button
        ' that raised the event.
        If sender.checked = True Then ComboBoxColumnsNY.Enabled = False
        UpdateModel()

    End Sub

    Private Sub BYLenghtN07_CheckedChanged(sender As Object, e As EventArgs) Handles BYLenghtN07.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeY = 2
        UIObject.BucklingLenghtY = 0.7
        If sender.checked = True Then ComboBoxColumnsNY.Enabled = False
        UpdateModel()
    End Sub

    Private Sub BYLenghtN05_CheckedChanged(sender As Object, e As EventArgs) Handles BYLenghtN05.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeY = 3
        UIObject.BucklingLenghtY = 0.5
        If sender.checked = True Then ComboBoxColumnsNY.Enabled = False
        UpdateModel()
    End Sub

    Private Sub BYLenghtS10_CheckedChanged(sender As Object, e As EventArgs) Handles BYLenghtS10.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeY = 4
        UIObject.BucklingLenghtY = 1
        If sender.checked = True Then ComboBoxColumnsNY.Enabled = True
        UpdateModel()
    End Sub

    Private Sub BYLenghtS20_CheckedChanged(sender As Object, e As EventArgs) Handles BYLenghtS20.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeY = 5
        UIObject.BucklingLenghtY = 2
        If sender.checked = True Then ComboBoxColumnsNY.Enabled = True

        UpdateModel()
    End Sub

    Private Sub BYLenghtNM_CheckedChanged(sender As Object, e As EventArgs) Handles BYLenghtNM.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeY = 6
        ' The typed value is kept within 0.5 to 1 by the two lines below. For example, "1.5" is
        ' stored as 1 and "0.3" as 0.5.
        UIObject.BucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(BYManualN.Text)
        If UIObject.BucklingLenghtY > 1 Then UIObject.BucklingLenghtY = 1
        If UIObject.BucklingLenghtY < 0.5 Then UIObject.BucklingLenghtY = 0.5
        If sender.checked = True Then ComboBoxColumnsNY.Enabled = False
        UpdateModel()
    End Sub

    Private Sub BYLenghtSM_CheckedChanged(sender As Object, e As EventArgs) Handles BYLenghtSM.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeY = 7
        UIObject.BucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(BYManualS.Text)
        ' A parsed value of zero or less, such as from "0" or "-2", falls back to 1. Positive
        ' values have no upper limit here.
        If UIObject.BucklingLenghtY <= 0 Then UIObject.BucklingLenghtY = 1
        If sender.checked = True Then ComboBoxColumnsNY.Enabled = True
        UpdateModel()

    End Sub

    Private Sub BZLenghtN10_CheckedChanged(sender As Object, e As EventArgs) Handles BZLenghtN10.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeZ = 1
        UIObject.BucklingLenghtZ = 1
        If sender.checked = True Then ComboBoxColumnsNZ.Enabled = False
        UpdateModel()
    End Sub

    Private Sub BZLenghtN07_CheckedChanged(sender As Object, e As EventArgs) Handles BZLenghtN07.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeZ = 2
        UIObject.BucklingLenghtZ = 0.7
        If sender.checked = True Then ComboBoxColumnsNZ.Enabled = False
        UpdateModel()
    End Sub

    Private Sub BZLenghtN05_CheckedChanged(sender As Object, e As EventArgs) Handles BZLenghtN05.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeZ = 3
        UIObject.BucklingLenghtZ = 0.5
        If sender.checked = True Then ComboBoxColumnsNZ.Enabled = False
        UpdateModel()
    End Sub

    Private Sub BZLenghtS10_CheckedChanged(sender As Object, e As EventArgs) Handles BZLenghtS10.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeZ = 4
        UIObject.BucklingLenghtZ = 1
        If sender.checked = True Then ComboBoxColumnsNZ.Enabled = True
        UpdateModel()
    End Sub

    Private Sub BZLenghtS20_CheckedChanged(sender As Object, e As EventArgs) Handles BZLenghtS20.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeZ = 5
        UIObject.BucklingLenghtZ = 2
        If sender.checked = True Then ComboBoxColumnsNZ.Enabled = True

        UpdateModel()
    End Sub

    Private Sub BZLenghtNM_CheckedChanged(sender As Object, e As EventArgs) Handles BZLenghtNM.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeZ = 6
        ' Same 0.5 to 1 clamp as the Y handler. For example, "0.8" is kept as is and "2" becomes
        ' 1.
        UIObject.BucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(BZManualN.Text)
        If UIObject.BucklingLenghtZ > 1 Then UIObject.BucklingLenghtZ = 1
        If UIObject.BucklingLenghtZ < 0.5 Then UIObject.BucklingLenghtZ = 0.5
        If sender.checked = True Then ComboBoxColumnsNZ.Enabled = False
        UpdateModel()
    End Sub

    Private Sub BZLenghtSM_CheckedChanged(sender As Object, e As EventArgs) Handles BZLenghtSM.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.BucklingTypeZ = 7
        UIObject.BucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(BZManualS.Text)
        ' As for Y, a non-positive manual length becomes 1.
        If UIObject.BucklingLenghtZ <= 0 Then UIObject.BucklingLenghtZ = 1
        If sender.checked = True Then ComboBoxColumnsNZ.Enabled = True
        UpdateModel()
    End Sub

    ''' <summary>
    ''' Typing into the manual box selects its radio button. If that button was not already checked,
    ''' its handler runs first, with the clamp. The line after it then stores the parsed text
    ''' without a clamp, so "1.5" ends as 1.5 here.
    ''' </summary>
    Private Sub BYManualN_TextChanged(sender As Object, e As EventArgs) Handles BYManualN.TextChanged

        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        BYLenghtNM.Checked = True
        UIObject.BucklingTypeY = 6
        UIObject.BucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(BYManualN.Text)

        UpdateModel()

    End Sub

    ''' <summary>
    ''' As with BYManualN, checking BYLenghtSM may run that handler first. The stored length is then
    ''' overwritten with the raw parsed text, so a value of zero or less is kept.
    ''' </summary>
    Private Sub BYManualS_TextChanged(sender As Object, e As EventArgs) Handles BYManualS.TextChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        BYLenghtSM.Checked = True
        UIObject.BucklingTypeY = 7
        UIObject.BucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(BYManualS.Text)
        UpdateModel()

    End Sub

    Private Sub BZManualN_TextChanged(sender As Object, e As EventArgs) Handles BZManualN.TextChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        BZLenghtNM.Checked = True
        UIObject.BucklingTypeZ = 6
        UIObject.BucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(BZManualN.Text)
        UpdateModel()

    End Sub

    Private Sub BZManualS_TextChanged(sender As Object, e As EventArgs) Handles BZManualS.TextChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        BZLenghtSM.Checked = True
        UIObject.BucklingTypeZ = 7
        UIObject.BucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(BZManualS.Text)
        UpdateModel()

    End Sub


    ''' <summary>
    ''' Switching the check box on also stores the text box's current value, so the member gets a
    ''' manual length even if the text is never edited afterwards. Switching it off keeps the stored
    ''' length and only clears the flag.
    ''' </summary>
    Private Sub CheckBox_ManY_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_ManY.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        If CheckBox_ManY.Checked = True Then
            TextBox_ManLenghtY.Enabled = True
            UIObject.ManualBucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(TextBox_ManLenghtY.Text)
            UIObject.UseManualBucklingLenghtY = True
        End If
        If CheckBox_ManY.Checked = False Then
            TextBox_ManLenghtY.Enabled = False
            UIObject.UseManualBucklingLenghtY = False
        End If
        UpdateModel()
    End Sub


    Private Sub CheckBox_ManZ_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_ManZ.CheckedChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        If CheckBox_ManZ.Checked = True Then
            TextBox_ManLenghtZ.Enabled = True
            UIObject.ManualBucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(TextBox_ManLenghtZ.Text)
            UIObject.UseManualBucklingLenghtZ = True
        End If
        If CheckBox_ManZ.Checked = False Then
            TextBox_ManLenghtZ.Enabled = False
            UIObject.UseManualBucklingLenghtZ = False
        End If
        UpdateModel()
    End Sub

    ''' <summary>
    ''' Stores the manual length on every keystroke, even while the check box is off, so the value
    ''' is ready when the box is checked.
    ''' </summary>
    Private Sub TextBox_ManLenghtY_TextChanged(sender As Object, e As EventArgs) Handles TextBox_ManLenghtY.TextChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.ManualBucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(TextBox_ManLenghtY.Text)

        UpdateModel()
    End Sub

    Private Sub TextBox_ManLenghtZ_TextChanged(sender As Object, e As EventArgs) Handles TextBox_ManLenghtZ.TextChanged
        If UIObject Is Nothing Then Return
        If Not AllowModelUpdate Then Return

        UIObject.ManualBucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(TextBox_ManLenghtZ.Text)

        UpdateModel()
    End Sub

    ''' <summary>
    ''' Shared end point of every handler. It pushes the member to UIControl, re-runs the beam
    ''' analysis on the design control and repaints the rebar picture. It needs both UIControl and
    ''' DesignControl to be set.
    ''' </summary>
    Private Sub UpdateModel()
        ' Checked again here, even though the handlers check the flag before calling, so any
        ' caller is still gated.
        If _bAllowModelUpdate = False Then Return
        UIControl.UpdateLightMode(Me.UIObject)
        ' Analysis runs after UIControl has the updated member, so it works from the values just
        ' written.
        _oDesignControl.AnalyzeConcreteBeam(False)
        ' Invalidate only queues a repaint, so the rebar picture is redrawn with the new analysis
        ' on the next paint cycle.
        _oDesignControl.PictureBox_Rebars.Invalidate()
    End Sub


    ''' <summary>
    ''' Unlike the radio handlers, this one does not test UIObject for Nothing; it relies on the
    ''' AllowModelUpdate gate alone.
    ''' </summary>
    Private Sub ComboBoxColumnsNY_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxColumnsNY.SelectedIndexChanged
        If AllowModelUpdate Then

            ' The item's text is converted to an integer, so an item shown as "3" stores 3 as the
            ' column count.
            UIObject.NumberOfColumnsY = CInt(ComboBoxColumnsNY.SelectedItem.ToString)
            UpdateModel()

        End If

    End Sub

    Private Sub ComboBoxColumnsNZ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxColumnsNZ.SelectedIndexChanged
        If AllowModelUpdate Then

            ' Same conversion for Z: the selected item's text becomes NumberOfColumnsZ before the
            ' model is refreshed.
            UIObject.NumberOfColumnsZ = CInt(ComboBoxColumnsNZ.SelectedItem.ToString)
            UpdateModel()

        End If

    End Sub

End Class
