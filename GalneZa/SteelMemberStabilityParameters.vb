''' <summary>
''' Binds a steel member's buckling settings to a panel of radio buttons, text boxes and check
''' boxes, with separate controls for the Y and Z directions. UpdateControl copies the member's
''' values into the controls while AllowModelUpdate is off, so the change handlers that fire during
''' that copy do not write back. Once the flag is on again, each handler writes a type code and a
''' length into the member and calls UpdateModel. UpdateModel refreshes the view through UIControl
''' and reruns the analysis through DesignControl. UIObject, UIControl and DesignControl must all be
''' set before a user edit reaches UpdateModel.
''' </summary>
Public Class SteelMemberStabilityParameters

    ''' <summary>
    ''' Supplies the language lines read by UpdateLanguage and the UpdateLightMode refresh called by
    ''' UpdateModel; it is assigned from outside and must be set before either of those runs.
    ''' </summary>
    Public UIControl As StaticsUI
    Private _oUIObject As JalmeTra.clsUISteelMember 'Selected member object
    ''' <summary>
    ''' Gate read by every change handler and by UpdateModel; while it is False, control changes
    ''' made in code leave the member untouched and start no analysis.
    ''' </summary>
    Private _bAllowModelUpdate As Boolean = True
    ''' <summary>
    ''' Receives the AnalyzeSteelMember call from UpdateModel, so it must be set before the first
    ''' user edit that reaches UpdateModel.
    ''' </summary>
    Private _oDesignControl As SteelMemberDesignControl

    Public Sub New(oUIObject As JalmeTra.clsUISteelMember)
        InitializeComponent()
        _oUIObject = oUIObject
        ' Captions are only translated here when UIControl is already non-Nothing; otherwise the
        ' later call to UpdateLanguage inside UpdateControl sets them.
        If UIControl IsNot Nothing Then UpdateLanguage()
    End Sub

    ''' <summary>
    ''' Leaves UIObject as Nothing, so every handler does nothing until UIObject is assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property UIObject() As JalmeTra.clsUISteelMember
        Get
            Return _oUIObject
        End Get
        Set(ByVal Value As JalmeTra.clsUISteelMember)
            _oUIObject = Value
        End Set
    End Property

    Public Property AllowModelUpdate() As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal Value As Boolean)
            _bAllowModelUpdate = Value
        End Set
    End Property

    Public Property DesignControl() As SteelMemberDesignControl
        Get
            Return _oDesignControl
        End Get
        Set(ByVal Value As SteelMemberDesignControl)
            _oDesignControl = Value
        End Set
    End Property

    ''' <summary>
    ''' Looks up captions by index in UIControl.oLanguage; the two manual check boxes share one
    ''' entry, so they always show the same caption.
    ''' </summary>
    Public Sub UpdateLanguage()
        BucklingYBox.Text = UIControl.oLanguage.GiveLine(227)
        CheckBox_ManY.Text = UIControl.oLanguage.GiveLine(228)
        BucklingZBox.Text = UIControl.oLanguage.GiveLine(230)
        CheckBox_ManZ.Text = UIControl.oLanguage.GiveLine(228)
    End Sub

    ''' <summary>
    ''' Every handler ends here after writing the member, so a user edit normally gives one view
    ''' refresh and one analysis run.
    ''' </summary>
    Private Sub UpdateModel()
        If _bAllowModelUpdate Then
            UIControl.UpdateLightMode(_oUIObject)
            _oDesignControl.AnalyzeSteelMember(False)
        End If
    End Sub

    ''' <summary>Updates set of UI objects with matching functionality, here one single UIObject.</summary>
    Public Sub UpdateControl()
        ' With no member selected, the controls keep whatever they showed before.
        If _oUIObject Is Nothing Then Exit Sub
        ' Turned off so that the Checked and Text assignments below, which raise the handlers
        ' further down, do not write back into the member or rerun the analysis once per control.
        AllowModelUpdate = False
        If _oUIObject IsNot Nothing Then

            UpdateLanguage()

            ' Type codes 1 to 7 each map to one radio button; a code outside that range checks
            ' none, so the previous selection stays in place.
            If _oUIObject.BucklingTypeY = 1 Then
                BYLenghtN10.Checked = True
            End If
            If _oUIObject.BucklingTypeY = 2 Then
                BYLenghtN07.Checked = True
            End If
            If _oUIObject.BucklingTypeY = 3 Then
                BYLenghtN05.Checked = True
            End If
            If _oUIObject.BucklingTypeY = 4 Then
                BYLenghtS10.Checked = True
            End If
            If _oUIObject.BucklingTypeY = 5 Then
                BYLenghtS20.Checked = True
            End If
            If _oUIObject.BucklingTypeY = 6 Then
                ' Only the manual codes, 6 and 7, copy the stored length into their text box; for
                ' codes 1 to 5 the handler fixes the length and it is not shown.
                BYLenghtNM.Checked = True
                BYManualN.Text = _oUIObject.BucklingLenghtY
            End If
            If _oUIObject.BucklingTypeY = 7 Then
                BYLenghtSM.Checked = True
                BYManualS.Text = _oUIObject.BucklingLenghtY
            End If
            ' The Z group uses the same codes as the Y group.
            If _oUIObject.BucklingTypeZ = 1 Then
                BzLenghtN10.Checked = True
            End If
            If _oUIObject.BucklingTypeZ = 2 Then
                BzLenghtN07.Checked = True
            End If
            If _oUIObject.BucklingTypeZ = 3 Then
                BZLenghtN05.Checked = True
            End If
            If _oUIObject.BucklingTypeZ = 4 Then
                BZLenghtS10.Checked = True
            End If
            If _oUIObject.BucklingTypeZ = 5 Then
                BZLenghtS20.Checked = True
            End If
            If _oUIObject.BucklingTypeZ = 6 Then
                BZLenghtNM.Checked = True
                BZManualN.Text = _oUIObject.BucklingLenghtZ
            End If
            If _oUIObject.BucklingTypeZ = 7 Then
                BZLenghtSM.Checked = True
                BZManualS.Text = _oUIObject.BucklingLenghtZ
            End If
            ' Both the check state and the Enabled state of the length box are set here, because
            ' with updates off the CheckedChanged handler that normally toggles Enabled does
            ' nothing.
            If _oUIObject.UseManualBucklingLenghtY = True Then
                CheckBox_ManY.Checked = True
                TextBox_ManLenghtY.Enabled = True
            End If
            If _oUIObject.UseManualBucklingLenghtY = False Then
                CheckBox_ManY.Checked = False
                TextBox_ManLenghtY.Enabled = False
            End If
            If _oUIObject.UseManualBucklingLenghtZ = True Then
                CheckBox_ManZ.Checked = True
                TextBox_ManLenghtZ.Enabled = True
            End If
            If _oUIObject.UseManualBucklingLenghtZ = False Then
                CheckBox_ManZ.Checked = False
                TextBox_ManLenghtZ.Enabled = False
            End If
            ' The manual lengths are written whether or not their check box is ticked, so the box
            ' already holds the stored value when it is enabled again.
            TextBox_ManLenghtY.Text = _oUIObject.ManualBucklingLenghtY
            TextBox_ManLenghtZ.Text = _oUIObject.ManualBucklingLenghtZ
            AllowModelUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Fires on every change of Checked, whether the button is set or cleared, and writes code 1
    ''' with length 1 without reading the sender's state.
    ''' </summary>
    Private Sub BYLenghtN10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtN10.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeY = 1
                _oUIObject.BucklingLenghtY = 1
                UpdateModel()
                AllowModelUpdate = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Example: selecting this button stores code 2 with length 0.7, and UpdateControl later maps
    ''' code 2 back to this button.
    ''' </summary>
    Private Sub BYLenghtN07_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtN07.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeY = 2
                _oUIObject.BucklingLenghtY = 0.7
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BYLenghtN05_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtN05.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeY = 3
                _oUIObject.BucklingLenghtY = 0.5
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Code 4 stores the same length, 1, as code 1; only the type code tells them apart, and
    ''' UpdateControl relies on it to restore the right button.
    ''' </summary>
    Private Sub BYLenghtS10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtS10.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeY = 4
                _oUIObject.BucklingLenghtY = 1
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Code 5 stores length 2.
    ''' </summary>
    Private Sub BYLenghtS20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtS20.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeY = 5
                _oUIObject.BucklingLenghtY = 2
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' For the manual choice the length is parsed from the text box beside the button, so selecting
    ''' it applies whatever number is already typed there.
    ''' </summary>
    Private Sub BYLenghtNM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtNM.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeY = 6
                _oUIObject.BucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(BYManualN.Text)
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BYLenghtSM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtSM.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeY = 7
                _oUIObject.BucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(BYManualS.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Z handlers mirror the Y handlers above, with the same codes and lengths.
    ''' </summary>
    Private Sub BZLenghtN10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BzLenghtN10.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeZ = 1
                _oUIObject.BucklingLenghtZ = 1
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtN07_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BzLenghtN07.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeZ = 2
                _oUIObject.BucklingLenghtZ = 0.7
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtN05_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZLenghtN05.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeZ = 3
                _oUIObject.BucklingLenghtZ = 0.5
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtS10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZLenghtS10.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeZ = 4
                _oUIObject.BucklingLenghtZ = 1
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtS20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZLenghtS20.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeZ = 5
                _oUIObject.BucklingLenghtZ = 2
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtNM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZLenghtNM.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeZ = 6
                _oUIObject.BucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(BZManualN.Text)
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtSM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZLenghtSM.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeZ = 7
                _oUIObject.BucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(BZManualS.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typing into the box selects its radio button. If that button was not already checked,
    ''' setting Checked here first runs BYLenghtNM_CheckedChanged, which parses the same text and
    ''' calls UpdateModel. The analysis therefore runs twice for that keystroke.
    ''' </summary>
    Private Sub BYManualN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYManualN.TextChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeY = 6
                BYLenghtNM.Checked = True
                _oUIObject.BucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(BYManualN.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like BYManualN_TextChanged, except that the length is stored before the radio button
    ''' is checked; the member ends up in the same state either way.
    ''' </summary>
    Private Sub BYManualS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYManualS.TextChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(BYManualS.Text)
                _oUIObject.BucklingTypeY = 7
                BYLenghtSM.Checked = True
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ticking the box copies the typed length into the member before switching the manual flag on,
    ''' so the flag takes effect with the length currently in the box. Unticking only clears the
    ''' flag and keeps the stored length.
    ''' </summary>
    Private Sub CheckBox_ManY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ManY.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                If CheckBox_ManY.Checked = True Then
                    TextBox_ManLenghtY.Enabled = True
                    ' This parses the box text through StringToDouble, as
                    ' TextBox_ManLenghtY_TextChanged does.
                    _oUIObject.ManualBucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(TextBox_ManLenghtY.Text)
                    _oUIObject.UseManualBucklingLenghtY = True
                End If
                If CheckBox_ManY.Checked = False Then
                    TextBox_ManLenghtY.Enabled = False
                    _oUIObject.UseManualBucklingLenghtY = False
                End If
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Z counterpart of CheckBox_ManY_CheckedChanged, with the same order of steps.
    ''' </summary>
    Private Sub CheckBox_ManZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ManZ.CheckedChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                If CheckBox_ManZ.Checked = True Then
                    TextBox_ManLenghtZ.Enabled = True
                    _oUIObject.ManualBucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(TextBox_ManLenghtZ.Text)
                    _oUIObject.UseManualBucklingLenghtZ = True
                End If
                If CheckBox_ManZ.Checked = False Then
                    TextBox_ManLenghtZ.Enabled = False
                    _oUIObject.UseManualBucklingLenghtZ = False
                End If
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke reparses the box and reruns the analysis. The user can only type here while
    ''' the check box is ticked, because Enabled follows the check state.
    ''' </summary>
    Private Sub TextBox_ManLenghtY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ManLenghtY.TextChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.ManualBucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(TextBox_ManLenghtY.Text)
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub TextBox_ManLenghtZ_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ManLenghtZ.TextChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.ManualBucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(TextBox_ManLenghtZ.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Z counterpart of BYManualN_TextChanged; the analysis likewise runs twice when the button was
    ''' not yet checked.
    ''' </summary>
    Private Sub BZManualN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZManualN.TextChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeZ = 6
                BZLenghtNM.Checked = True
                _oUIObject.BucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(BZManualN.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Z counterpart of BYManualS_TextChanged, but here the radio button is checked before the
    ''' length is stored, as in the N handlers.
    ''' </summary>
    Private Sub BZManualS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZManualS.TextChanged
        If _oUIObject Is Nothing = False Then
            If AllowModelUpdate = True Then
                _oUIObject.BucklingTypeZ = 7
                BZLenghtSM.Checked = True
                _oUIObject.BucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(BZManualS.Text)
                UpdateModel()
            End If
        End If
    End Sub

End Class
