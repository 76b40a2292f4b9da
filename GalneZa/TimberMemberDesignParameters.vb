' Binds a timber member's design settings (load duration class, service class, moisture finishing
' flag and support widths) to form controls in both directions. UpdateControl and SetSupports copy
' values from the clsUITimberMember into the controls. Each control's change event writes back to
' that object and calls UpdateModel. AllowModelUpdate is the shared gate: while it is False,
' reanalysis is skipped, so UpdateControl lowers it while filling the controls and raises it at
' the end. UIControl and DesignControl must be set before the flag is raised, since UpdateModel
' uses both.
Imports JalmeTra
Imports ZenneVan

Public Class TimberMemberDesignParameters

    ''' <summary>
    ''' The member whose settings are shown; every change handler does nothing to it while it is
    ''' Nothing.
    ''' </summary>
    Private _oUIObject As clsUITimberMember
    Public Property UIObject() As clsUITimberMember
        Get
            Return _oUIObject
        End Get
        Set(ByVal value As clsUITimberMember)
            _oUIObject = value
        End Set
    End Property
    Public UIControl As StaticsUI
    ''' <summary>
    ''' Starts False, so events raised during construction and initial filling do not trigger
    ''' reanalysis.
    ''' </summary>
    Private _bAllowModelUpdate As Boolean = False
    Public Property AllowModelUpdate() As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowModelUpdate = value
        End Set
    End Property
    Private _oDesignControl As TimberMemberDesignControl

    Public Property DesignControl() As TimberMemberDesignControl
        Get
            Return _oDesignControl
        End Get
        Set(ByVal value As TimberMemberDesignControl)
            _oDesignControl = value
        End Set
    End Property

    ''' <summary>
    ''' Refreshes the UI through UIControl, then reruns the analysis with False. It is skipped
    ''' entirely while the flag is off, which keeps control changes made by code from reanalysing.
    ''' </summary>
    Private Sub UpdateModel()
        If _bAllowModelUpdate Then
            Me.UIControl.UpdateLightMode(_oUIObject)
            _oDesignControl.AnalyzeTimberMember(False)
        End If
    End Sub

    ''' <summary>
    ''' SetSupports runs while the flag is still False, so the radio and text events it raises leave
    ''' the model untouched. The language update runs only if UIControl is already assigned here;
    ''' otherwise UpdateLanguage must be called after setting it.
    ''' </summary>
    Public Sub New(ByVal oUIObject As clsUITimberMember)
        Call Me.InitializeComponent()
        Me._oUIObject = oUIObject
        SetSupports()
        If Me.UIControl IsNot Nothing Then Call Me.UpdateLanguage()
    End Sub

    ''' <summary>
    ''' Leaves UIObject unset, so every change handler ignores input until UIObject is assigned.
    ''' </summary>
    Public Sub New()
        Call Me.InitializeComponent()
    End Sub

    Public Sub UpdateLanguage()
        Me.GroupBox_Classes.Text = UIControl.oLanguage.GiveLine(396)
        Me.Label_LoadDuration.Text = UIControl.oLanguage.GiveLine(397)
        Me.Label_ServiceClass.Text = UIControl.oLanguage.GiveLine(403)
        Me.CheckBox_FinishingAgainstMoisture.Text = UIControl.oLanguage.GiveLine(407)
        Me.GroupBox_MemberSupportWidths.Text = UIControl.oLanguage.GiveLine(408)
        LabelAuto.Text = UIControl.oLanguage.GiveLine(409)
        ' Refilling the combo boxes clears their items and so their selection; UpdateControl
        ' restores the selection from the member.
        Call UpdateComboBox_LoadDurationLanguage()
        Call UpdateComboBox_ServiceClassLanguage()
    End Sub

    Public Sub UpdateControl()
        ' Setting SelectedIndex and Checked below raises the change handlers; with the flag off
        ' they may write values back but skip UpdateModel.
        Me.AllowModelUpdate = False
        If Me._oUIObject IsNot Nothing Then
            Me.ComboBox_LoadDuration.SelectedIndex = Me._oUIObject.LoadDuration
            Me.ComboBox_ServiceClass.SelectedIndex = Me._oUIObject.ServiceClass
            If Me._oUIObject.FinishingAgainstMoisture = True Then
                Me.CheckBox_FinishingAgainstMoisture.Checked = True
            Else
                Me.CheckBox_FinishingAgainstMoisture.Checked = False
            End If
            Me.SetSupports()
            Me.ComboBox_ServiceClass.SelectedIndex = Me._oUIObject.ServiceClass
            ' Raised only when a member exists, so with no member the form never triggers
            ' analysis.
            Me.AllowModelUpdate = True
        End If

    End Sub

    ''' <summary>
    ''' Item order follows LoadDurationClassNames, whose entries are language line numbers. The
    ''' selected index is stored directly as LoadDuration, so picking the third entry gives
    ''' LoadDuration 2.
    ''' </summary>
    Public Sub UpdateComboBox_LoadDurationLanguage()
        Me.ComboBox_LoadDuration.Items.Clear()
        Dim iClass As Integer
        For Each iClass In JalmeTra.DesignCode.LoadDurationClassNames
            Me.ComboBox_LoadDuration.Items.Add(UIControl.oLanguage.GiveLine(iClass))
        Next
    End Sub


    Public Sub UpdateComboBox_ServiceClassLanguage()
        Me.ComboBox_ServiceClass.Items.Clear()
        Dim iClass As Integer
        For Each iClass In JalmeTra.DesignCode.TimberServiceClassNames
            Me.ComboBox_ServiceClass.Items.Add(UIControl.oLanguage.GiveLine(iClass))
        Next
    End Sub

    Private Sub ComboBox_LoadDuration_SelectedIndexChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles ComboBox_LoadDuration.SelectedIndexChanged
        Dim oComboBox As ComboBox = sender
        ' Unlike the text and check handlers, this write is not gated by AllowModelUpdate; only
        ' the reanalysis inside UpdateModel is.
        If Not Me._oUIObject Is Nothing Then
            Me._oUIObject.LoadDuration = ComboBox_LoadDuration.SelectedIndex
            Call Me.UpdateModel()
        End If
    End Sub

    Private Sub ComboBox_ServiceClass_SelectedIndexChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles ComboBox_ServiceClass.SelectedIndexChanged
        If Not Me._oUIObject Is Nothing Then
            ' The index is stored as is, so the item order from TimberServiceClassNames must match
            ' the member's ServiceClass values.
            Me._oUIObject.ServiceClass = ComboBox_ServiceClass.SelectedIndex
            Call Me.UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' Requires a member to be set. Checking one radio button also raises CheckedChanged on the
    ''' other.
    ''' </summary>
    Private Sub SetSupports()
        TextBox_MemberSupportWidth.Text = Me._oUIObject.MemberSupportWidth
        TextBox_OtherWidths.Text = Me._oUIObject.OtherSupportWidth
        If Me._oUIObject.UseManualMemberwidth Then
            RadioButtonManWidth.Checked = True
        Else
            RadioButtonAutoWith.Checked = True
        End If
    End Sub

    Private Sub TextBox_MemberSupportWidth_TextChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles TextBox_MemberSupportWidth.TextChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                ' Non-positive input is rejected by writing the stored width back into the box.
                ' That assignment raises this handler again, which with a stored width such as 120
                ' stores 120 and reanalyses once more.
                If clsTextConversion.StringToDouble(sender.Text) > 0 Then

                    Me._oUIObject.MemberSupportWidth = clsTextConversion.StringToDouble(sender.Text)
                    Call Me.UpdateModel()
                Else
                    sender.text = Me._oUIObject.MemberSupportWidth
                End If
            End If
        End If
    End Sub

    Private Sub TextBox_OtherSupportWidth_TextChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles TextBox_OtherWidths.TextChanged
        If Not Me._oUIObject Is Nothing Then
            If _bAllowModelUpdate = True Then
                ' Same rule as the member support width: only values above zero are kept, and
                ' anything else restores OtherSupportWidth.
                If clsTextConversion.StringToDouble(sender.Text) > 0 Then
                    Me._oUIObject.OtherSupportWidth = clsTextConversion.StringToDouble(sender.Text)
                    Call Me.UpdateModel()
                Else
                    sender.text = Me._oUIObject.OtherSupportWidth
                End If
            End If
        End If
    End Sub

    Private Sub CheckBox_FinishingAgainstMoisture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_FinishingAgainstMoisture.CheckedChanged
        ' The flag is checked before the member, so changes made while filling the form are not
        ' written back at all.
        If Me.AllowModelUpdate Then
            If Not Me._oUIObject Is Nothing Then
                Me._oUIObject.FinishingAgainstMoisture = CheckBox_FinishingAgainstMoisture.Checked
                Call UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is raised for the button losing its check as well, so only the button that becomes
    ''' checked sets the flag and runs UpdateModel.
    ''' </summary>
    Private Sub RadioButtonManWidth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonManWidth.CheckedChanged
        If Me.AllowModelUpdate AndAlso RadioButtonManWidth.Checked Then
            If Not Me._oUIObject Is Nothing Then
                Me._oUIObject.UseManualMemberwidth = True
                Call UpdateModel()
            End If
        End If


    End Sub

    Private Sub RadioButtonAutoWith_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAutoWith.CheckedChanged
        ' Mirror of the manual-width handler: only the button that becomes checked acts, storing
        ' False for UseManualMemberwidth.
        If Me.AllowModelUpdate AndAlso RadioButtonAutoWith.Checked Then
            If Not Me._oUIObject Is Nothing Then
                Me._oUIObject.UseManualMemberwidth = False
                Call UpdateModel()
            End If
        End If
    End Sub

End Class
