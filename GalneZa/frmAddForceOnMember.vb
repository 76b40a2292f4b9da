' Collects a force and moment load on a member from a dialog, then hands placement over to an
' interactive beam snap in the 3D view. On load the form fills in a generated name, the load case
' list and the coordinate system choice. OK parses the six components and the position into
' backing fields, which the properties expose, then registers a beam snap request with callbacks
' on the UI controller. When the user closes the form it is only hidden, so its state survives for
' the next use. UIControl must be set before the form loads, because loading, language updates and
' OK all go through it.
Imports PririTix.View3D
Imports ZenneVan.clsTextConversion
Imports JalmeTra.clsLoad

Partial Public Class frmAddForceOnMember

#Region "-- members --"

    Dim _dFx As Double = 0
    Dim _dFy As Double = 0
    Dim _dFz As Double = 0
    Dim _dMx As Double = 0
    Dim _dMy As Double = 0
    Dim _dMz As Double = 0
    ''' <summary>
    ''' Nothing gives the enum its zero value; UpdateComboBox_CoordinateSystem uses this value
    ''' directly as the combo index.
    ''' </summary>
    Dim _nCoordinateSystem As JalmeTra.clsLoad.LoadCoordinateSystems = Nothing
    ''' <summary>
    ''' Nothing on an Integer or Double means 0, so the case index and the position start at zero.
    ''' </summary>
    Dim _nLoadCase As Integer = Nothing
    Dim _sLoadName As String = ""
    Dim _dPosition As Double = Nothing
    Private _oUIControl As StaticsUI = Nothing
    ''' <summary>
    ''' Set to False for the duration of form load, so the radio-button handlers do not touch the
    ''' position box while controls are being initialised.
    ''' </summary>
    Private _bAllowUpdate As Boolean = True

#End Region

#Region "-- Properties --"

    Public Property Fx() As Double
        Get
            Return _dFx
        End Get
        Set(ByVal value As Double)
            _dFx = value
        End Set
    End Property


    Public Property Fy() As Double
        Get
            Return _dFy
        End Get
        Set(ByVal value As Double)
            _dFy = value
        End Set
    End Property


    Public Property Fz() As Double
        Get
            Return _dFz
        End Get
        Set(ByVal value As Double)
            _dFz = value
        End Set
    End Property


    Public Property Mx() As Double
        Get
            Return _dMx
        End Get
        Set(ByVal value As Double)
            _dMx = value
        End Set
    End Property


    Public Property My() As Double
        Get
            Return _dMy
        End Get
        Set(ByVal value As Double)
            _dMy = value
        End Set
    End Property


    Public Property Mz() As Double
        Get
            Return _dMz
        End Get
        Set(ByVal value As Double)
            _dMz = value
        End Set
    End Property

    Public Property CoordinateSystem() As JalmeTra.clsLoad.LoadCoordinateSystems
        Get
            Return _nCoordinateSystem
        End Get
        Set(ByVal value As JalmeTra.clsLoad.LoadCoordinateSystems)
            _nCoordinateSystem = value
        End Set
    End Property

    Public Property LoadCase() As Integer
        Get
            Return _nLoadCase
        End Get
        Set(ByVal value As Integer)
            _nLoadCase = value
        End Set
    End Property

    Public Property LoadName() As String
        Get
            Return _sLoadName
        End Get
        Set(ByVal value As String)
            _sLoadName = value
        End Set
    End Property

    Public Property Position() As Double
        Get
            Return _dPosition
        End Get
        Set(ByVal value As Double)
            _dPosition = value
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

    Public Property AllowUpdate() As Boolean
        Get
            Return _bAllowUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowUpdate = value
        End Set
    End Property

#End Region


    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close raises FormClosing with a user-closing reason, and the handler there turns it into
        ' a hide.
        Me.Close()
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Dim oSnapRequest As PririTix.clsSnapRequest = Nothing
        If UIControl.CheckLoadName(TextBox_Name.Text) Then 'the current name is taken, generate a new one
            ' A new, empty load object is built only to be passed to GetNextName.
            Dim oLoad As New JalmeTra.clsUIForceOnMember
            TextBox_Name.Text = UIControl.GetNextName(oLoad)
        End If

        ' An empty text box gives 0, and non-empty text goes through StringToDouble; for example,
        ' Fx "" and Fy "2.5" give Fx 0 and Fy the parsed value. The same rule is repeated for
        ' every component and for the position.
        If Me.TextBox_Fx.Text <> "" Then
            _dFx = StringToDouble(TextBox_Fx.Text)
        Else
            _dFx = 0
        End If

        If Me.TextBox_Fy.Text <> "" Then
            _dFy = StringToDouble(TextBox_Fy.Text)
        Else
            _dFy = 0
        End If

        If Me.TextBox_Fz.Text <> "" Then
            _dFz = StringToDouble(TextBox_Fz.Text)
        Else
            _dFz = 0
        End If

        If Me.TextBox_Mx.Text <> "" Then
            _dMx = StringToDouble(TextBox_Mx.Text)
        Else
            _dMx = 0
        End If

        If Me.TextBox_My.Text <> "" Then
            _dMy = StringToDouble(TextBox_My.Text)
        Else
            _dMy = 0
        End If

        If Me.TextBox_Mz.Text <> "" Then
            _dMz = StringToDouble(TextBox_Mz.Text)
        Else
            _dMz = 0
        End If

        If Me.TextBox_Position.Text <> "" Then
            _dPosition = StringToDouble(TextBox_Position.Text)
        Else
            _dPosition = 0
        End If

        ' SelectedIndex is stored straight into the enum, so the combo's item order must match
        ' LoadCoordinateSystems. Index 0 is the world system and 1 is the member system, as the
        ' load handler and the label switch assume.
        Me.CoordinateSystem = Me.ComboBox_CoordinateSystem.SelectedIndex
        _sLoadName = Me.TextBox_Name.Text
        ' SelectedIndex is -1 when no case is selected, and that value is stored as it is.
        _nLoadCase = Me.ComboBox_Case.SelectedIndex

        ' Snap requests are reset before the beam request is added. The finish and cancel
        ' callbacks are set before BeginSnap, so they are in place when the snap starts.
        UIControl.oGDIView.ResetSnapRequests()

        oSnapRequest = New PririTix.clsSnapRequest
        With oSnapRequest
            .SnapMode = PririTix.View3D.SnapModes.Beam
        End With
        UIControl.oGDIView.SnapRequests.Add(oSnapRequest)

        ' The dialog values are already stored in the fields at this point, so the finish callback
        ' can read them through the properties.
        UIControl.oGDIView.SnapFinishedFunction = AddressOf UIControl.AddForceOnMemberWithSnap
        UIControl.oGDIView.CancelFunction = AddressOf UIControl.CancelCommand
        UIControl.oGDIView.BeginSnap()
        UIControl.SetResultsAvailability(False)
        UIControl.BeginSnap()

    End Sub

    Private Sub frmAddForceOnMember_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A user close hides the form and cancels the close, which keeps the instance and its
        ' values for reuse. Any other close reason lets the form close normally.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
            Return
        End If
    End Sub

    Public Sub UpdateCaseSelectionList()
        ' Rebinding the data source reloads the list from the design code's current load cases;
        ' call this after the cases change.
        Me.ComboBox_Case.DataSource = UIControl.DesignCode.GetLoadCasesString
    End Sub

    Private Sub frmAddForceOnMember_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' UpdateLanguage refills and therefore clears the coordinate-system combo, so the
        ' selection made below has to come after this call.
        Me.UpdateLanguage()
        Me.AllowUpdate = False
        Dim oLoad As New JalmeTra.clsUIForceOnMember
        Me.TextBox_Name.Text = UIControl.GetNextName(oLoad)

        Me.ComboBox_Case.DataSource = UIControl.DesignCode.GetLoadCasesString
        ' Needs at least one load case, because setting index 0 on an empty list throws.
        Me.ComboBox_Case.SelectedIndex = 0
        ' The combo index follows the default coordinate system of a newly created load.
        If oLoad.CoordinateSystem = LoadCoordinateSystems.WorldCoordinateSystem Then
            Me.ComboBox_CoordinateSystem.SelectedIndex = 0
        End If
        If oLoad.CoordinateSystem = LoadCoordinateSystems.MemberCoordinateSystem Then
            Me.ComboBox_CoordinateSystem.SelectedIndex = 1
        End If
        ' Member labels are lower case and world labels upper case. This must agree with the
        ' SelectedIndexChanged handler.
        If oLoad.CoordinateSystem = LoadCoordinateSystems.MemberCoordinateSystem Then
            Me.LabelFX.Text = "fx"
            Me.LabelFY.Text = "fy"
            Me.LabelFZ.Text = "fz"
            Me.LabelMX.Text = "Mx"
            Me.LabelMY.Text = "My"
            Me.LabelMZ.Text = "Mz"
        Else
            Me.LabelFX.Text = "fX"
            Me.LabelFY.Text = "fY"
            Me.LabelFZ.Text = "fZ"
            Me.LabelMX.Text = "MX"
            Me.LabelMY.Text = "MY"
            Me.LabelMZ.Text = "MZ"
        End If
        Me.AllowUpdate = True
    End Sub

    ''' <summary>
    ''' Lets UpdateLanguage marshal itself onto the form's UI thread.
    ''' </summary>
    Public Delegate Sub UpdateLanguageDelegate() 'delegate for async updating controls
    Public Sub UpdateLanguage()


        'Check whether invoke required:
        If Me.InvokeRequired = True Then

            Dim d As New UpdateLanguageDelegate(AddressOf UpdateLanguage)
            Me.Invoke(d)

        Else

            ' Every caption comes from the language table by its numeric line.
            Me.Text = UIControl.oLanguage.GiveLine(679)

            Me.LoadValues.Text = UIControl.oLanguage.GiveLine(680)
            Me.Label_CoordSystem.Text = UIControl.oLanguage.GiveLine(681)

            Me.GroupBox_LoadLocation.Text = UIControl.oLanguage.GiveLine(684)
            Me.GroupBox_LoadData.Text = UIControl.oLanguage.GiveLine(691)
            Me.Label_Name.Text = UIControl.oLanguage.GiveLine(692)
            Me.Label_LoadCase.Text = UIControl.oLanguage.GiveLine(693)

            Me.GroupBox_Location.Text = UIControl.oLanguage.GiveLine(694)
            Me.RadioButtonStart.Text = UIControl.oLanguage.GiveLine(685)
            Me.RadioButtonEnd.Text = UIControl.oLanguage.GiveLine(686)
            Me.RadioButtonMid.Text = UIControl.oLanguage.GiveLine(687)
            Me.Button_OK.Text = UIControl.oLanguage.GiveLine(696)

            UpdateComboBox_CoordinateSystem()
        End If
    End Sub

    Private Sub UpdateComboBox_CoordinateSystem()
        ' Clearing the items drops the current selection, so it is restored from CoordinateSystem
        ' afterwards. Restoring it raises SelectedIndexChanged, which refreshes the axis labels.
        Me.ComboBox_CoordinateSystem.Items.Clear()

        ' Each entry of CoordinateSystemNames is a language line number, so the items appear in
        ' the same order as that list.
        For Each s As Integer In JalmeTra.clsLoad.CoordinateSystemNames
            Me.ComboBox_CoordinateSystem.Items.Add(UIControl.oLanguage.GiveLine(s))
        Next
        Me.ComboBox_CoordinateSystem.SelectedIndex = CoordinateSystem
    End Sub

    Private Sub ComboBox_CoordinateSystem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_CoordinateSystem.SelectedIndexChanged
        ' Index 0 gives upper-case world axis labels, and any other index gives the member labels.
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


    ''' <summary>
    ''' Each of the four radio handlers applies one rule: the position box is enabled only while
    ''' RadioButtonPosition is checked. They read that button rather than the sender, so the outcome
    ''' is the same whichever button's event arrives.
    ''' </summary>
    Private Sub RadioButtonPosition_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPosition.CheckedChanged
        ' Does nothing while AllowUpdate is False during form load.
        If AllowUpdate Then
            If RadioButtonPosition.Checked = False Then
                TextBox_Position.Enabled = False
            Else
                TextBox_Position.Enabled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same rule as the position handler, keyed on RadioButtonPosition.
    ''' </summary>
    Private Sub RadioButtonStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonStart.CheckedChanged
        If AllowUpdate Then
            If RadioButtonPosition.Checked = False Then
                TextBox_Position.Enabled = False
            Else
                TextBox_Position.Enabled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same rule as the position handler, keyed on RadioButtonPosition.
    ''' </summary>
    Private Sub RadioButtonMid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonMid.CheckedChanged
        If AllowUpdate Then
            If RadioButtonPosition.Checked = False Then
                TextBox_Position.Enabled = False
            Else
                TextBox_Position.Enabled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same rule as the position handler, keyed on RadioButtonPosition.
    ''' </summary>
    Private Sub RadioButtonEnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonEnd.CheckedChanged
        If AllowUpdate Then
            If RadioButtonPosition.Checked = False Then
                TextBox_Position.Enabled = False
            Else
                TextBox_Position.Enabled = True
            End If
        End If
    End Sub


End Class
