' Binds a timber member's buckling settings to a form, with one group of buttons and two
' typed-value boxes per axis (Y and Z), plus a manual-length checkbox and text box per axis.
' UpdateControl copies the member's values into the controls. Each control's change handler writes
' a type code and value back to the member and calls UpdateModel, which refreshes UIControl and
' reruns the analysis through DesignControl. The AllowModelUpdate flag is shared by both
' directions: UpdateControl clears it so the events raised by its own assignments neither write
' back nor trigger analysis. Handlers do nothing while UIObject is Nothing; once it is set,
' UIControl and DesignControl must be set too, or UpdateModel fails.
Imports ZenneVan
Imports JalmeTra
Public Class TimberMemberStabilityParameters
    ''' <summary>
    ''' Member whose buckling fields the controls edit; every handler returns without effect while
    ''' it is Nothing.
    ''' </summary>
    Dim _oUIObject As clsUITimberMember
    ''' <summary>
    ''' Supplies UpdateLightMode to UpdateModel and oLanguage to UpdateLanguage, so it must be
    ''' assigned before either of them runs.
    ''' </summary>
    Public UIControl As StaticsUI
    ''' <summary>
    ''' Starts True; while False, every handler and UpdateModel leave the member and the analysis
    ''' untouched.
    ''' </summary>
    Dim _bAllowModelUpdate As Boolean = True
    ''' <summary>
    ''' Target of the reanalysis in UpdateModel; it must be assigned before the first handler
    ''' reaches UpdateModel.
    ''' </summary>
    Dim _oDesignControl As TimberMemberDesignControl

    Public Sub New(ByVal oUIObject As clsUITimberMember)
        InitializeComponent()

    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Assigning a member here does not refresh the controls; call UpdateControl afterwards to show
    ''' its values.
    ''' </summary>
    Public Property UIObject() As clsUITimberMember
        Get
            Return _oUIObject
        End Get
        Set(ByVal value As clsUITimberMember)
            _oUIObject = value
        End Set
    End Property

    ''' <summary>
    ''' Public so a caller can suspend write-back while it changes controls itself, as UpdateControl
    ''' does.
    ''' </summary>
    Public Property AllowModelUpdate() As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowModelUpdate = value
        End Set
    End Property
    Public Property DesignControl() As TimberMemberDesignControl
        Get
            Return _oDesignControl
        End Get
        Set(ByVal value As TimberMemberDesignControl)
            _oDesignControl = value
        End Set
    End Property

    ''' <summary>
    ''' Refreshes UIControl from the member first and only then reanalyses it, passing False through
    ''' to AnalyzeTimberMember unchanged.
    ''' </summary>
    Private Sub UpdateModel()
        If _bAllowModelUpdate Then
            Me.UIControl.UpdateLightMode(_oUIObject)
            Me._oDesignControl.AnalyzeTimberMember(False)
        End If
    End Sub

    ''' <summary>
    ''' Each button group is selected by matching its type code from 1 to 7; a code outside that
    ''' range leaves the group as it was.
    ''' </summary>
    Public Sub UpdateControl()
        ' Must precede every assignment below, because setting Checked or Text raises the matching
        ' handler, which would otherwise write the value back and rerun the analysis once per
        ' control.
        Me.AllowModelUpdate = False

        If Not _oUIObject Is Nothing Then
            If Me._oUIObject.BucklingTypeY = 1 Then Me.BYLenghtN10.Checked = True
            If Me._oUIObject.BucklingTypeY = 2 Then Me.BYLenghtN07.Checked = True
            If Me._oUIObject.BucklingTypeY = 3 Then Me.BYLenghtN05.Checked = True
            If Me._oUIObject.BucklingTypeY = 4 Then Me.BYLenghtS10.Checked = True
            If Me._oUIObject.BucklingTypeY = 5 Then Me.BYLenghtS20.Checked = True

            ' Only codes 6 and 7 carry a typed value, so only they refresh a manual text box from
            ' BucklingLenghtY; for codes 1 to 5 the boxes keep their old text.
            If Me._oUIObject.BucklingTypeY = 6 Then
                Me.BYLenghtNM.Checked = True
                Me.BYManualN.Text = Me._oUIObject.BucklingLenghtY
            End If
            If Me._oUIObject.BucklingTypeY = 7 Then
                Me.BYLenghtSM.Checked = True
                Me.BYManualS.Text = Me._oUIObject.BucklingLenghtY
            End If

            If Me._oUIObject.BucklingTypeZ = 1 Then Me.BzLenghtN10.Checked = True
            If Me._oUIObject.BucklingTypeZ = 2 Then Me.BzLenghtN07.Checked = True
            If Me._oUIObject.BucklingTypeZ = 3 Then Me.BZLenghtN05.Checked = True
            If Me._oUIObject.BucklingTypeZ = 4 Then Me.BZLenghtS10.Checked = True
            If Me._oUIObject.BucklingTypeZ = 5 Then Me.BZLenghtS20.Checked = True
            If Me._oUIObject.BucklingTypeZ = 6 Then
                Me.BZLenghtNM.Checked = True
                Me.BZManualN.Text = Me._oUIObject.BucklingLenghtZ
            End If
            If Me._oUIObject.BucklingTypeZ = 7 Then
                Me.BZLenghtSM.Checked = True
                Me.BZManualS.Text = Me._oUIObject.BucklingLenghtZ
            End If

            ' The length box is editable only while its manual checkbox is ticked, the same
            ' pairing that CheckBox_ManY_CheckedChanged keeps.
            If Me._oUIObject.UseManualBucklingLenghtY = True Then
                Me.CheckBox_ManY.Checked = True
                Me.TextBox_ManLenghtY.Enabled = True
            End If
            If Me._oUIObject.UseManualBucklingLenghtY = False Then
                Me.CheckBox_ManY.Checked = False
                Me.TextBox_ManLenghtY.Enabled = False
            End If
            If Me._oUIObject.UseManualBucklingLenghtZ = True Then
                Me.CheckBox_ManZ.Checked = True
                Me.TextBox_ManLenghtZ.Enabled = True
            End If
            If Me._oUIObject.UseManualBucklingLenghtZ = False Then
                Me.CheckBox_ManZ.Checked = False
                Me.TextBox_ManLenghtZ.Enabled = False
            End If

            ' Written whatever the checkbox state, so the stored manual length is shown even while
            ' the box is disabled.
            Me.TextBox_ManLenghtY.Text = Me._oUIObject.ManualBucklingLenghtY
            Me.TextBox_ManLenghtZ.Text = Me._oUIObject.ManualBucklingLenghtZ




            ' Restored only after every control is set, so that user edits from here on reach the
            ' model.
            Me.AllowModelUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Captions come from the language table held by UIControl; both manual checkboxes use the same
    ''' caption line.
    ''' </summary>
    Public Sub UpdateLanguage()
        Me.BucklingYBox.Text = UIControl.oLanguage.GiveLine(227)
        Me.CheckBox_ManY.Text = UIControl.oLanguage.GiveLine(228)
        Me.BucklingZBox.Text = UIControl.oLanguage.GiveLine(230)
        Me.CheckBox_ManZ.Text = UIControl.oLanguage.GiveLine(228)
    End Sub

    
    ''' <summary>
    ''' Each fixed-value handler pairs a type code with a constant: this one stores code 1 with
    ''' value 1, and BYLenghtS20 stores code 5 with value 2.0. UpdateControl relies on the same
    ''' codes to select the button again. The handler does not test Checked, so it writes whenever
    ''' the event fires.
    ''' </summary>
    Private Sub BYLenghtN10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtN10.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeY = 1
                Me._oUIObject.BucklingLenghtY = 1
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BYLenghtN07_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtN07.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeY = 2
                Me._oUIObject.BucklingLenghtY = 0.7
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BYLenghtN05_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtN05.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeY = 3
                Me._oUIObject.BucklingLenghtY = 0.5
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BYLenghtS10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtS10.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeY = 4
                Me._oUIObject.BucklingLenghtY = 1.0
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BYLenghtS20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtS20.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeY = 5
                Me._oUIObject.BucklingLenghtY = 2.0
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' For codes 6 and 7 the value is parsed from the matching text box instead of being fixed, so
    ''' the box's current text becomes BucklingLenghtY when the button is chosen.
    ''' </summary>
    Private Sub BYLenghtNM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtNM.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeY = 6
                Me._oUIObject.BucklingLenghtY = clsTextConversion.StringToDouble(Me.BYManualN.Text)
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BYLenghtSM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYLenghtSM.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeY = 7
                Me._oUIObject.BucklingLenghtY = clsTextConversion.StringToDouble(Me.BYManualS.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Z-axis counterpart of the Y handlers above, with the same codes and values, stored in
    ''' BucklingTypeZ and BucklingLenghtZ.
    ''' </summary>
    Private Sub BZLenghtN10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BzLenghtN10.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeZ = 1
                Me._oUIObject.BucklingLenghtZ = 1.0
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtN07_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BzLenghtN07.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeZ = 2
                Me._oUIObject.BucklingLenghtZ = 0.7
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtN05_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZLenghtN05.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeZ = 3
                Me._oUIObject.BucklingLenghtZ = 0.5
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtS10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZLenghtS10.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeZ = 4
                Me._oUIObject.BucklingLenghtZ = 1.0
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtS20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZLenghtS20.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeZ = 5
                Me._oUIObject.BucklingLenghtZ = 2.0
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtNM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZLenghtNM.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeZ = 6
                Me._oUIObject.BucklingLenghtZ = clsTextConversion.StringToDouble(Me.BZManualN.Text)
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub BZLenghtSM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZLenghtSM.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeZ = 7
                Me._oUIObject.BucklingLenghtZ = clsTextConversion.StringToDouble(Me.BZManualS.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typing in the box also selects its button, so after the edit the member holds code 6
    ''' together with the typed value.
    ''' </summary>
    Private Sub BYManualN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYManualN.TextChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeY = 6
                ' Checking the button can raise BYLenghtNM_CheckedChanged, which writes the same
                ' code and value and calls UpdateModel, so one edit may update the model twice.
                Me.BYLenghtNM.Checked = True
                Me._oUIObject.BucklingLenghtY = clsTextConversion.StringToDouble(Me.BYManualN.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles code 7 the same way as the handler above. It writes the value before the code and
    ''' the button, and the end state is the same.
    ''' </summary>
    Private Sub BYManualS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYManualS.TextChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingLenghtY = clsTextConversion.StringToDouble(Me.BYManualS.Text)
                Me._oUIObject.BucklingTypeY = 7
                Me.BYLenghtSM.Checked = True
                UpdateModel()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Ticking reads the current text into ManualBucklingLenghtY before setting the flag, so the
    ''' member holds the value the box shows. Unticking clears only the flag and keeps the stored
    ''' length for the next tick.
    ''' </summary>
    Private Sub CheckBox_ManY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ManY.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                If Me.CheckBox_ManY.Checked = True Then
                    Me.TextBox_ManLenghtY.Enabled = True
                    Me._oUIObject.ManualBucklingLenghtY = clsTextConversion.StringToDouble(Me.TextBox_ManLenghtY.Text)
                    Me._oUIObject.UseManualBucklingLenghtY = True
                End If
                If Me.CheckBox_ManY.Checked = False Then
                    Me.TextBox_ManLenghtY.Enabled = False
                    Me._oUIObject.UseManualBucklingLenghtY = False
                End If
                UpdateModel()
            End If
        End If
    End Sub

    Private Sub CheckBox_ManZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ManZ.CheckedChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                If Me.CheckBox_ManZ.Checked = True Then
                    Me.TextBox_ManLenghtZ.Enabled = True
                    Me._oUIObject.ManualBucklingLenghtZ = clsTextConversion.StringToDouble(Me.TextBox_ManLenghtZ.Text)
                    Me._oUIObject.UseManualBucklingLenghtZ = True
                End If
                If Me.CheckBox_ManZ.Checked = False Then
                    Me.TextBox_ManLenghtZ.Enabled = False
                    Me._oUIObject.UseManualBucklingLenghtZ = False
                End If
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the parsed text on every change but leaves UseManualBucklingLenghtY as it is; only
    ''' the checkbox switches that flag.
    ''' </summary>
    Private Sub TextBox_ManLenghtY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ManLenghtY.TextChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.ManualBucklingLenghtY = clsTextConversion.StringToDouble(Me.TextBox_ManLenghtY.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Z-axis counterpart of the handler above, writing ManualBucklingLenghtZ only.
    ''' </summary>
    Private Sub TextBox_ManLenghtZ_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ManLenghtZ.TextChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.ManualBucklingLenghtZ = clsTextConversion.StringToDouble(Me.TextBox_ManLenghtZ.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Z-axis counterpart of BYManualN_TextChanged: it selects BZLenghtNM and stores code 6 with
    ''' the parsed value, so that button's own handler may also run UpdateModel.
    ''' </summary>
    Private Sub BZManualN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZManualN.TextChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeZ = 6
                Me.BZLenghtNM.Checked = True
                Me._oUIObject.BucklingLenghtZ = clsTextConversion.StringToDouble(Me.BZManualN.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Z-axis counterpart for code 7, writing the code before the value, unlike
    ''' BYManualS_TextChanged; the end state is the same.
    ''' </summary>
    Private Sub BZManualS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BZManualS.TextChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                Me._oUIObject.BucklingTypeZ = 7
                Me.BZLenghtSM.Checked = True
                Me._oUIObject.BucklingLenghtZ = clsTextConversion.StringToDouble(Me.BZManualS.Text)
                UpdateModel()
            End If
        End If
    End Sub
End Class
