' Provides a dialog for defining a continuous trapezoidal load: it holds start and end force
' components, positions, coordinate system, load case, name and flags, then hands off to a member
' snap in the 3D view. On OK the typed values are copied into the form's fields and properties,
' and a snap whose finish callback is UIControl.AddContinuousTrapezoidalLoadWithSnap is started.
' UIControl must be assigned before the form loads, because Load, UpdateLanguage and OK all go
' through it. AllowUpdate is lowered during Load so that control event handlers ignore the changes
' Load makes. Closing by the user only hides the form, so one instance and its values are reused.
Option Explicit On

Imports JalmeTra
Imports ZenneVan
Public Class frmAddContinuousTrapezoidalLoad
    Private _dFxStart As Double = 0
    Private _dFyStart As Double = 0
    Private _dFzStart As Double = 0
    Private _dFxEnd As Double = 0
    Private _dFyEnd As Double = 0
    Private _dFzEnd As Double = 0
    ''' <summary>
    ''' The default is cast to a combo index in Load, so the enum values must line up with the order
    ''' of the coordinate system names listed in UpdateLanguage.
    ''' </summary>
    Public CoordinateSystem As clsLoad.LoadCoordinateSystems = clsLoad.LoadCoordinateSystems.Member
    Private _nLoadCase As Integer = 0
    Public LoadName As String = ""
    Public PositionStart As Double = 0
    Public PositionEnd As Double = 0
    Private _bFullLenght As Boolean = False
    Private _bProjected As Boolean = False

    Public Property FxStart() As Double
        Get
            Return _dFxStart
        End Get
        Set(ByVal Value As Double)
            _dFxStart = Value
        End Set
    End Property

    Public Property FyStart() As Double
        Get
            Return _dFyStart
        End Get
        Set(ByVal Value As Double)
            _dFyStart = Value
        End Set
    End Property

    Public Property FzStart() As Double
        Get
            Return _dFzStart
        End Get
        Set(ByVal Value As Double)
            _dFzStart = Value
        End Set
    End Property

    Public Property FxEnd() As Double
        Get
            Return _dFxEnd
        End Get
        Set(ByVal Value As Double)
            _dFxEnd = Value
        End Set
    End Property

    Public Property FyEnd() As Double
        Get
            Return _dFyEnd
        End Get
        Set(ByVal Value As Double)
            _dFyEnd = Value
        End Set
    End Property

    Public Property FzEnd() As Double
        Get
            Return _dFzEnd
        End Get
        Set(ByVal Value As Double)
            _dFzEnd = Value
        End Set
    End Property

    Public Property LoadCase() As Integer
        Get
            Return _nLoadCase
        End Get
        Set(ByVal Value As Integer)
            _nLoadCase = Value
        End Set
    End Property

    Public Property FullLenght() As Boolean
        Get
            Return _bFullLenght
        End Get
        Set(ByVal Value As Boolean)
            _bFullLenght = Value
        End Set
    End Property

    Public Property Projected() As Boolean
        Get
            Return _bProjected
        End Get
        Set(ByVal Value As Boolean)
            _bProjected = Value
        End Set
    End Property

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        'requires a member object to be selected-->
        If Me.UIControl.CheckLoadName(Me.TextBox_Name.Text) = True Then
            Dim  dummy As New clsUIContinuousTrapezoidalLoad
            Me.TextBox_Name.Text = Me.UIControl.GetNextName(dummy)
        End If
        Me._dFxStart = clsTextConversion.StringToDouble(Me.TextBox_FxStart.Text)
        Me._dFyStart = clsTextConversion.StringToDouble(Me.TextBox_FyStart.Text)
        Me._dFzStart = clsTextConversion.StringToDouble(Me.TextBox_FzStart.Text)
        ' With the variable box unchecked the load is uniform: each end value copies its start
        ' value and the end text boxes are ignored, e.g. FzStart = -5 gives FzEnd = -5.
        If Me.CheckBoxVariable.Checked = False Then
            Me._dFxEnd = Me._dFxStart
            Me._dFyEnd = Me._dFyStart
            Me._dFzEnd = Me._dFzStart
        Else
            Me._dFxEnd = clsTextConversion.StringToDouble(Me.TextBox_FxEnd.Text)
            Me._dFyEnd = clsTextConversion.StringToDouble(Me.TextBox_FyEnd.Text)
            Me._dFzEnd = clsTextConversion.StringToDouble(Me.TextBox_FzEnd.Text)
        End If
        Me._bFullLenght = Me.CheckBox_FullLenght.Checked
        ' Positions are parsed even when full length is checked and their boxes are disabled, so
        ' they keep whatever text the boxes hold.
        Me.PositionStart = clsTextConversion.StringToDouble(Me.TextBox_PositionStart.Text)
        Me.PositionEnd = clsTextConversion.StringToDouble(Me.TextBox_PositionEnd.Text)
        ' The selected index is converted straight to the enum, relying on the list order built in
        ' UpdateLanguage.
        Me.CoordinateSystem = Me.ComboBox_CoordinateSystem.SelectedIndex
        Me.LoadName = Me.TextBox_Name.Text
        ' The load case is stored as a position in the list from GetLoadCasesString, not as a case
        ' identifier.
        Me._nLoadCase = Me.ComboBox_Case.SelectedIndex
        Me._bProjected = Me.CheckBox_Projected.Checked
        ' Old snap requests are cleared so only a single member snap is pending, and both
        ' callbacks are wired before BeginSnap. Cancelling the snap routes to CancelCommand.
        Me.UIControl.oGDIView.ResetSnapRequests()
        Dim oSnap As New PririTix.clsSnapRequest
        oSnap.SnapMode = PririTix.View3D.SnapModes.Member
        Me.UIControl.oGDIView.SnapRequests.Add(oSnap)
        Me.UIControl.oGDIView.SnapFinishedFunction = AddressOf UIControl.AddContinuousTrapezoidalLoadWithSnap
        Me.UIControl.oGDIView.CancelFunction = AddressOf UIControl.CancelCommand
        Me.UIControl.oGDIView.BeginSnap()
        Me.UIControl.SetResultsAvailability(False)
        Me.UIControl.BeginSnap()
    End Sub

    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal Value As StaticsUI)
            _oUIControl = Value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for UIControl; nothing here assigns it, so the owner must set it before
    ''' showing the form.
    ''' </summary>
    Private _oUIControl As StaticsUI

    Public Property AllowUpdate() As Boolean
        Get
            Return _bAllowUpdate
        End Get
        Set(ByVal Value As Boolean)
            _bAllowUpdate = Value
        End Set
    End Property
    ''' <summary>
    ''' True by default; Load sets it to False while it fills controls so the SelectedIndexChanged
    ''' and CheckedChanged handlers do nothing, then sets it back.
    ''' </summary>
    Private _bAllowUpdate As Boolean = True
    Public Delegate Sub UpdateLanguageDelegate()
    ''' <summary>
    ''' If called from a thread other than the form's, the call re-enters itself on the UI thread
    ''' through Invoke. Otherwise it sets every caption from numbered language lines.
    ''' </summary>
    Public Sub UpdateLanguage()


        If Me.InvokeRequired = True Then
            Dim d As New UpdateLanguageDelegate(AddressOf UpdateLanguage)
            Me.Invoke(d)
        Else
            Me.Text = Me.UIControl.oLanguage.GiveLine(708)
            Me.GroupBox_LoadValues.Text = Me.UIControl.oLanguage.GiveLine(710)
            Me.CheckBoxVariable.Text = Me.UIControl.oLanguage.GiveLine(709)
            Me.UpdateLoadLabels()
            Me.Label_CoordSystem.Text = Me.UIControl.oLanguage.GiveLine(713)
            Me.CheckBox_Projected.Text = Me.UIControl.oLanguage.GiveLine(716)
            Me.GroupBox_LoadLocation.Text = Me.UIControl.oLanguage.GiveLine(717)
            Me.CheckBox_FullLenght.Text = Me.UIControl.oLanguage.GiveLine(718)
            Me.Label_StartPosition.Text = Me.UIControl.oLanguage.GiveLine(719)
            Me.Label_EndPosition.Text = Me.UIControl.oLanguage.GiveLine(720)
            Me.GroupBox_LoadData.Text = Me.UIControl.oLanguage.GiveLine(721)
            Me.Label_Name.Text = Me.UIControl.oLanguage.GiveLine(722)
            Me.Label_LoadCase.Text = Me.UIControl.oLanguage.GiveLine(723)
            Me.GroupBox_Location.Text = Me.UIControl.oLanguage.GiveLine(724)
            Me.Button_OK.Text = Me.UIControl.oLanguage.GiveLine(726)
            ' The coordinate system list is rebuilt in the new language; the selection is saved,
            ' cleared before Items.Clear, and restored by index afterwards. This works because the
            ' rebuilt list has the same order.
            Dim selectedi As Integer = Me.ComboBox_CoordinateSystem.SelectedIndex
            Me.ComboBox_CoordinateSystem.SelectedIndex = -1
            Me.ComboBox_CoordinateSystem.Items.Clear()
            For Each index As Integer In clsLoad.CoordinateSystemNames
                Me.ComboBox_CoordinateSystem.Items.Add(Me.UIControl.oLanguage.GiveLine(index))
            Next
            Me.ComboBox_CoordinateSystem.SelectedIndex = selectedi
        End If
        
    End Sub

    ''' <summary>
    ''' Index 0 of the coordinate system list gets uppercase axis letters and every other index gets
    ''' lowercase. The suffix 1 marks start values and 2 marks end values.
    ''' </summary>
    Private Sub UpdateLoadLabels()

        If Me.ComboBox_CoordinateSystem.SelectedIndex = 0 Then
            Me.Label_fxstart.Text = "fX 1"
            Me.Label_fystart.Text = "fY 1"
            Me.Label_fzstart.Text = "fZ 1"
            Me.Label_fxend.Text = "fX 2"
            Me.Label_fyend.Text = "fY 2"
            Me.Label_fzend.Text = "fZ 2"
        Else
            Me.Label_fxstart.Text = "fx 1"
            Me.Label_fystart.Text = "fy 1"
            Me.Label_fzstart.Text = "fz 1"
            Me.Label_fxend.Text = "fx 2"
            Me.Label_fyend.Text = "fy 2"
            Me.Label_fzend.Text = "fz 2"
        End If
    End Sub

    Private Sub frmAddContinuousTrapezoidalLoad_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close is cancelled and turned into Hide, keeping the instance alive; other
        ' close reasons proceed normally.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the load case list so the combo reflects the current cases of the design code; call
    ''' it after cases change.
    ''' </summary>
    Public Sub UpdateCaseSelectionList()
        Me.ComboBox_Case.DataSource = Me.UIControl.DesignCode.GetLoadCasesString
    End Sub

    Private Sub frmAddContinousTrapLoad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Handlers are muted here, so the panel state below is set directly instead of relying on
        ' CheckBoxVariable's CheckedChanged.
        Me.AllowUpdate = False
        Dim dummyload As New clsUIContinuousTrapezoidalLoad
        Me.TextBox_Name.Text = Me.UIControl.GetNextName(dummyload)
        Me.ComboBox_Case.DataSource = Me.UIControl.DesignCode.GetLoadCasesString
        Me.ComboBox_Case.SelectedIndex = 0
        ' Set before UpdateLanguage, which then rebuilds the items and restores this index.
        Me.ComboBox_CoordinateSystem.SelectedIndex = Me.CoordinateSystem
        Me.CheckBoxVariable.Checked = False
        Me.PanelTrapezoidal.Enabled = False
        Me.UpdateLanguage()

        Me.AllowUpdate = True
    End Sub

    Private Sub CheckBox_FullLenght_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_FullLenght.CheckedChanged
        ' Position boxes are disabled when the load spans the full length and enabled otherwise.
        If Me.CheckBox_FullLenght.Checked = True Then
            Me.TextBox_PositionStart.Enabled = False
            Me.TextBox_PositionEnd.Enabled = False
        End If
        If Me.CheckBox_FullLenght.Checked = False Then
            Me.TextBox_PositionStart.Enabled = True
            Me.TextBox_PositionEnd.Enabled = True
        End If
    End Sub

    Private Sub ComboBox_CoordinateSystem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_CoordinateSystem.SelectedIndexChanged
        If Me.AllowUpdate = True Then
            ' Keeps the public CoordinateSystem field in step with the combo so OK and label
            ' updates agree.
            Me.CoordinateSystem = Me.ComboBox_CoordinateSystem.SelectedIndex
            Me.UpdateLoadLabels()
        End If
    End Sub

    Private Sub CheckBoxConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxVariable.CheckedChanged
        If Me.AllowUpdate = True Then
            ' The end-value panel is editable only when variable loading is checked, matching OK,
            ' which reads the end boxes only in that case.
            If Me.CheckBoxVariable.Checked = True Then
                Me.PanelTrapezoidal.Enabled = True
            Else
                Me.PanelTrapezoidal.Enabled = False
            End If
        End If
    End Sub

    
End Class
