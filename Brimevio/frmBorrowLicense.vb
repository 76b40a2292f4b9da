''' <summary>
''' This is the form that will initiate the license borrowing.
''' </summary>
Public Class frmBorrowLicense
    Public oLanguage As JalmeTra.LanguageDataBase
    Public MainForm As System.Windows.Forms.Form
    Public sServerName As String = ""
    Public sServerPort As String = ""
    Private LicenseString As String

    ''' <summary>
    ''' Setting Phase also calls DisplayPanel, so assigning it switches the visible panel: 0 shows
    ''' Panel0 with Previous disabled, 1 shows Panel1 with Previous enabled, and any other value is
    ''' stored but leaves the panels as they are.
    ''' </summary>
    Private _nPhase As Integer = 0
    Public Property Phase() As Integer
        Get
            Return _nPhase
        End Get
        Set(ByVal nPanelIndex As Integer)
            _nPhase = nPanelIndex
            DisplayPanel(nPanelIndex)
        End Set
    End Property

    ''' <summary>
    ''' Set this before the form is shown, because the Load handler reads it to cap the latest
    ''' selectable return date.
    ''' </summary>
    Private _nDaysLeft As Integer = 0
    Public Property DaysLeft() As Integer
        Get
            Return _nDaysLeft
        End Get
        Set(ByVal nValue As Integer)
            _nDaysLeft = nValue
        End Set
    End Property

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Next does two jobs: in phase 0 it borrows the license and moves to phase 1; in phase 1
        ' it closes the form.
        Select Case Me.Phase
            Case 1 : Me.Close()
            Case 0
                ' TimeSpan.Days drops the partial day, so one is added: a return date 2.5 days
                ' ahead gives ts.Days = 2 and nDays = 3.
                Dim ts As TimeSpan = DateTimePicker_Borrow.Value.Subtract(Now)
                Dim nDays As Integer = ts.Days + 1
                Me.Cursor = Cursors.WaitCursor
                Call BorrowLicense(nDays, sServerName, sServerPort)
                Me.Cursor = Cursors.Default
                Me.Phase = 1
        End Select
    End Sub

    Public Sub BorrowLicense(ByVal nDays As Integer, ByVal sServerName As String, ByVal sServerPort As String)
        Dim sError As String

        ' Any floating license frmMain holds is checked in and its handle closed before the
        ' roaming checkout. Each is reset to IntPtr.Zero so a later call will not release it
        ' again.
        If frmMain.FloatingLicense <> IntPtr.Zero Then
            sError = ""
            BrimevioLicense.Manager.CheckInFloatingLicense(frmMain.FloatingLicense, "jigifloating", frmMain.GetApplicationVersion(), sError)
            frmMain.FloatingLicense = IntPtr.Zero
        End If
        If frmMain.FloatingLicenseHandle <> IntPtr.Zero Then
            BrimevioLicense.Manager.CloseHandle(frmMain.FloatingLicenseHandle)
            frmMain.FloatingLicenseHandle = IntPtr.Zero
        End If

        sError = ""
        ' The server address is built as "port@server", and the returned string is kept in
        ' LicenseString.
        Me.LicenseString = BrimevioLicense.Manager.CheckOutRoamingLicense(sServerPort & "@" & sServerName, "jigifloating", frmMain.GetApplicationVersion(), nDays, sError)

        frmMain.CheckLicence(False)

    End Sub

    Private Sub frmBorrowLicense_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Me.oLanguage.GiveLine(976)
        Me.btnPrevious.Text = Me.oLanguage.GiveLine(1010)
        Me.btnNext.Text = Me.oLanguage.GiveLine(1011)
        Me.LabelReturnDate.Text = Me.oLanguage.GiveLine(978)
        Me.LabelMessage.Text = Me.oLanguage.GiveLine(1009)

        ' Both panels sit at the same point and overlap, so only the Visible flags decide which
        ' one shows.
        Dim DefaultPosition As New System.Drawing.Point(9, 12)
        Me.Panel0.Location = DefaultPosition
        Me.Panel1.Location = DefaultPosition
        Me.Panel0.Visible = True
        Me.Panel1.Visible = False

        Me.btnPrevious.Enabled = False

        ' The latest date is the smaller of 30 days and DaysLeft, so DaysLeft = 12 allows dates up
        ' to 12 days from now.
        Me.DateTimePicker_Borrow.MinDate = Now
        ' max borrow date is 30 days from now or the nDaysLeft since those are left in the floating license
        Me.DateTimePicker_Borrow.MaxDate = Now.AddDays(System.Math.Min(30, Me.DaysLeft))
    End Sub

    ''' <summary>
    ''' Panel1's position is not set here, so it keeps the location given in the Load handler.
    ''' </summary>
    Private Sub DisplayPanel(ByVal nPanelIndex As Integer)
        Dim DefaultPosition As New System.Drawing.Point(9, 12)
        Select Case nPanelIndex
            Case 0
                Me.btnPrevious.Enabled = False
                Me.Panel0.Location = DefaultPosition
                Me.Panel0.Visible = True
                Me.Panel1.Visible = False
            Case 1
                Me.btnPrevious.Enabled = True
                Me.Panel0.Visible = False
                Me.Panel1.Visible = True
        End Select
    End Sub
End Class
