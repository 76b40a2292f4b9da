' A two-panel Windows Forms wizard that connects the application to a floating license server. On
' the first panel the user enters a server name and port. Next releases any license and server
' handle held in frmMain's shared fields, then tries to check out a new floating license from the
' "port@server" address. On success the handles are stored back on frmMain, the server details are
' saved to settings.txt, and the wizard moves to the second panel, where Next closes the form.
' oLanguage and MainForm must be set before the form loads or shows a message.
Imports JalmeTra
Imports BrimevioLicense
Imports BrimevioFileIO

Public Class frmNetworkLicenseWizard

    'public members:
    Public oLanguage As LanguageDataBase
    Public MainForm As Form

    'private members:
    Private _nPhase As Integer = 0

    ''' <summary>
    ''' Handles the various phases in the network license check procedures.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Phase() As Integer
        Get
            Return _nPhase
        End Get
        Set(ByVal value As Integer)
            _nPhase = value
            DisplayPanel(value)
        End Set
    End Property


    Private Sub Button_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Next.Click

        ' On the result panel, Next finishes the wizard instead of checking out a license again.
        If Phase = 1 Then
            Me.Close()
            Return
        End If

        If TextBox_ServerName.Text.Length < 2 Then
            Dim Mess As New MessageForm()
            MainForm.AddOwnedForm(Mess)
            Mess.Message = oLanguage.GiveLine(997)
            Mess.ShowDialog()
            Return
        End If

        Dim nPort As Integer = 0
        If Not (Integer.TryParse(TextBox_Port.Text, nPort)) Then
            Dim Mess As New MessageForm()
            MainForm.AddOwnedForm(Mess)
            Mess.Message = oLanguage.GiveLine(997)
            Mess.ShowDialog()
            Return
        End If

        ' Both old handles are released before the new attempt. If the attempt fails, frmMain is
        ' left with no license at all, not the previous one.
        If frmMain.FloatingLicense <> System.IntPtr.Zero Then
            Manager.CheckInFloatingLicense(frmMain.FloatingLicense, "jigifloating", frmMain.GetApplicationVersion(), "")
            frmMain.FloatingLicense = System.IntPtr.Zero
        End If

        If frmMain.FloatingLicenseHandle <> System.IntPtr.Zero Then
            Manager.CloseHandle(frmMain.FloatingLicenseHandle)
            frmMain.FloatingLicenseHandle = System.IntPtr.Zero
        End If

        Dim sServerName As String = TextBox_ServerName.Text.Trim()
        Dim sServerPort As String = TextBox_Port.Text.Trim()

        ' For example, port "5053" and server "lic01" give the address "5053@lic01".
        Dim hFLServer As IntPtr = Manager.GetRlmHandle(sServerPort & "@" & sServerName, ".")

        Me.Cursor = Cursors.WaitCursor

        Dim nLicensesAvailable As Integer = 0
        Dim sProviderLicenseStart As String = ""
        Dim sProviderLicenseEnd As String = ""
        Dim hLicense As System.IntPtr = Manager.CheckOutFloatingLicense(hFLServer, "jigifloating", frmMain.GetApplicationVersion(), nLicensesAvailable, sProviderLicenseStart, sProviderLicenseEnd, "")

        Me.Cursor = Cursors.Default

        ' A non-zero license handle is treated as a successful checkout.
        If hLicense <> System.IntPtr.Zero Then

            frmMain.FloatingLicenseHandle = hFLServer
            frmMain.FloatingLicense = hLicense

            Dim sSettingsFile As String = clsPaths.GetApplicationDataFolder() & "settings.txt"
            Dim iniFile As New IniFile(sSettingsFile)

            ' These values are what the Load handler reads back to fill in the text boxes the next
            ' time the form opens.
            iniFile.WriteInteger("LICENSE", "LicenseType", 2)
            iniFile.WriteString("LICENSE", "LicenseServerName", sServerName)
            iniFile.WriteString("LICENSE", "LicenseServerPort", sServerPort)

            Phase = 1

        Else

            ' Clearing both fields keeps frmMain from holding a handle to a server that gave no
            ' license.
            frmMain.FloatingLicenseHandle = System.IntPtr.Zero
            frmMain.FloatingLicense = System.IntPtr.Zero

            Dim Mess As New MessageForm()
            MainForm.AddOwnedForm(Mess)
            Mess.Message = oLanguage.GiveLine(997)
            Mess.ShowDialog()

        End If

        hLicense = System.IntPtr.Zero
        hFLServer = System.IntPtr.Zero
    End Sub

    ''' <summary>
    ''' Changes the language of the dialog.
    ''' </summary>
    Public Sub UpdateLanguage()

        Me.Text = oLanguage.GiveLine(975)

        Button_Next.Text = oLanguage.GiveLine(1011)
        LabelMessage.Text = oLanguage.GiveLine(1009)

        LabelServer.Text = oLanguage.GiveLine(998)
        LabelPort.Text = oLanguage.GiveLine(999)

    End Sub

    ''' <summary>
    ''' Positions the correct panel.
    ''' </summary>
    ''' <param name="nPanelIndex"></param>
    ''' <remarks></remarks>
    Private Sub DisplayPanel(ByVal nPanelIndex As Integer)

        ' Both panels share this top-left point, so changing the phase only swaps which panel is
        ' visible.
        Dim ptStartLocation As New Point(9, 12)

        Select Case nPanelIndex

            Case 0

                Panel1.Location = ptStartLocation
                Panel1.Visible = True
                Panel2.Visible = False

                ' Previous is enabled only on the result panel, because there is nothing before
                ' the entry panel.
                btnPrevious.Enabled = False
                Button_Next.Enabled = True

            Case 1

                Panel2.Location = ptStartLocation
                Panel2.Visible = True
                Panel1.Visible = False

                btnPrevious.Enabled = True
                Button_Next.Enabled = True

        End Select


    End Sub

    ''' <summary>
    ''' Load places both panels at the same point and restores the saved server and port. The port
    ''' defaults to "5053" when none is saved.
    ''' </summary>
    Private Sub frmNetworkLicenseWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        UpdateLanguage()

        Dim ptStartLocation As New Point(9, 12)

        Panel1.Location = ptStartLocation
        Panel2.Location = ptStartLocation

        Dim sSettingsFile As String = clsPaths.GetApplicationDataFolder() & "settings.txt"
        Dim iniFile As New IniFile(sSettingsFile)

        TextBox_ServerName.Text = iniFile.GetString("LICENSE", "LicenseServerName", "")
        TextBox_Port.Text = iniFile.GetString("LICENSE", "LicenseServerPort", "5053")

    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        ' Only phase 1 has a previous step. In phase 0 the button does nothing.
        Select Case Phase
            Case 1
                Phase = 0
        End Select

    End Sub
End Class
