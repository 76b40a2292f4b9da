''' <summary>
''' Dialog that gathers a support name and six fixity flags, then starts an interactive single-node
''' pick in the 3D view. On load it shows localized captions and proposes a name from
''' UIControl.GetNextName. Draw replaces any name that CheckSupportName flags, copies the six check
''' boxes into the UX…RZ properties and arms a snap on UIControl.oGDIView. When the snap ends,
''' AddSupportWithSnap is called; if it is cancelled, CancelCommand is called. A user close only
''' hides the form, so the instance and its property values survive between uses. UIControl must be
''' set before the form loads, because Load, UpdateLanguage and Draw all dereference it.
''' </summary>
Public Class frmAddSupport
    Private _oUIControl As StaticsUI = Nothing
    Private _sSupportName As String = ""
    ''' <summary>
    ''' All six flags start True and change only when Draw is clicked, so anything reading them
    ''' before the first Draw sees every flag set.
    ''' </summary>
    Private _bUX As Boolean = True
    Private _bUY As Boolean = True
    Private _bUZ As Boolean = True
    Private _bRX As Boolean = True
    Private _bRY As Boolean = True
    Private _bRZ As Boolean = True

    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property

    Public Property SupportName() As String
        Get
            Return _sSupportName
        End Get
        Set(ByVal value As String)
            _sSupportName = value
        End Set
    End Property

    Public Property UX() As Boolean
        Get
            Return _bUX
        End Get
        Set(ByVal value As Boolean)
            _bUX = value
        End Set
    End Property

    Public Property UY() As Boolean
        Get
            Return _bUY
        End Get
        Set(ByVal value As Boolean)
            _bUY = value
        End Set
    End Property

    Public Property UZ() As Boolean
        Get
            Return _bUZ
        End Get
        Set(ByVal value As Boolean)
            _bUZ = value
        End Set
    End Property

    Public Property RX() As Boolean
        Get
            Return _bRX
        End Get
        Set(ByVal value As Boolean)
            _bRX = value
        End Set
    End Property

    Public Property RY() As Boolean
        Get
            Return _bRY
        End Get
        Set(ByVal value As Boolean)
            _bRY = value
        End Set
    End Property

    Public Property RZ() As Boolean
        Get
            Return _bRZ
        End Get
        Set(ByVal value As Boolean)
            _bRZ = value
        End Set
    End Property


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmAddSupport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user-initiated close is turned into a Hide, and cancelling it keeps the form
        ' alive for reuse; any other close reason lets the form close normally.
        If (e.CloseReason = CloseReason.UserClosing) Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub frmRelease_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateLanguage()
        Dim oUISupport As New JalmeTra.clsUISupport
        ' A fresh clsUISupport is handed to GetNextName to obtain the suggested default name.
        TextBox_Name.Text = UIControl.GetNextName(oUISupport)
    End Sub

    Delegate Sub UpdateLanguageDelegate()
    Public Sub UpdateLanguage()
        ' When called from another thread, the call is marshalled to the UI thread through Invoke
        ' and re-enters this method, which then takes the Else branch.
        If (Me.InvokeRequired = True) Then
            Dim dlg As New UpdateLanguageDelegate(AddressOf UpdateLanguage)
            Me.Invoke(dlg)
        Else
            ' Each caption is fetched from oLanguage by a fixed line index, so changing the
            ' language and calling this again relabels the open form.
            Me.Text = UIControl.oLanguage.GiveLine(594)
            GroupBox_SupportData.Text = UIControl.oLanguage.GiveLine(595)
            Label_Name.Text = UIControl.oLanguage.GiveLine(596)
            GroupBox_Fixed.Text = UIControl.oLanguage.GiveLine(597)
            GroupBox_Location.Text = UIControl.oLanguage.GiveLine(600)
            Button_Draw.Text = UIControl.oLanguage.GiveLine(602)
        End If
    End Sub

    Private Sub Button_Draw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Draw.Click
        'taking the input items.
        If (UIControl.CheckSupportName(TextBox_Name.Text)) Then
            Dim oUISupport As New JalmeTra.clsUISupport
            TextBox_Name.Text = UIControl.GetNextName(oUISupport)
        End If

        Me.Name = TextBox_Name.Text
        ' The check-box states are stored in the properties here, so they stay readable after the
        ' form is hidden during the snap.
        UX = CheckBox_UX.Checked
        UY = CheckBox_UY.Checked
        UZ = CheckBox_UZ.Checked
        RX = CheckBox_RX.Checked
        RY = CheckBox_RY.Checked
        RZ = CheckBox_RZ.Checked

        ' Earlier snap requests are cleared first, so the view waits for exactly one SingleNode
        ' pick.
        UIControl.oGDIView.ResetSnapRequests()
        Dim oRequest As New PririTix.clsSnapRequest
        oRequest.SnapMode = PririTix.View3D.SnapModes.SingleNode
        UIControl.oGDIView.SnapRequests.Add(oRequest)

        ' Both callbacks must be assigned before BeginSnap, so they are in place whichever way the
        ' snap ends.
        UIControl.oGDIView.SnapFinishedFunction = AddressOf UIControl.AddSupportWithSnap
        UIControl.oGDIView.CancelFunction = AddressOf UIControl.CancelCommand
        UIControl.oGDIView.BeginSnap()

        ' Results are marked unavailable while the add-support command is in progress.
        UIControl.SetResultsAvailability(False)
        UIControl.BeginSnap()
    End Sub

    Private Sub frmAddSupport_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Me.Scroll

    End Sub
End Class
