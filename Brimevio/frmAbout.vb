Imports BrimevioLicense
Imports BrimevioFileIO
Imports System.Net
Imports System.Windows.Forms
Imports System.IO
Imports JalmeTra

Public NotInheritable Class frmAbout
    Public MainForm As Form
    Public bIsBorrowed As Boolean = False
    Public sCurrentActivationKey As String = ""
    Public nDaysLeft As Integer = 0
    Public LicenseGranted As Boolean = True
    Public oLanguage As JalmeTra.LanguageDataBase

    Public Delegate Sub SubscriptionCheckDelegate(ByVal bIsInformationAvailable As Boolean, ByVal nDaysLeft As Integer)

    Public mySubscriptionCheckDelegate As New SubscriptionCheckDelegate(AddressOf SubscriptionCheckInformer)
    Public Shared oCheckVersionThread As Threading.Thread = Nothing
    Public Shared oGetSubscriptionDays As Threading.Thread = Nothing

    ''' <summary>
    ''' Runs on the UI thread because GetSubscriptionDays reaches it through BeginInvoke, so it can
    ''' safely append to the text box; a negative count is shown as days past expiry, e.g. -3 gives
    ''' "Subscription has ended for 3 days ago", while 0 or more shows the days still valid.
    ''' </summary>
    Public Sub SubscriptionCheckInformer(ByVal bIsInformationAvailable As Boolean, nDaysLeft As Integer)
        If bIsInformationAvailable Then

            If nDaysLeft < 0 Then
                TextBox_LicenseInformation.Text += vbCrLf & "Subscription has ended for " & Math.Abs(nDaysLeft) & " days ago"

            Else
                TextBox_LicenseInformation.Text += vbCrLf & "Subscription valid for " & nDaysLeft & " days"
            End If
        Else
            TextBox_LicenseInformation.Text += vbCrLf & "Subscription validity could not be verified"
        End If
    End Sub

    ''' <summary>
    ''' Order matters here: the license display must be filled before the subscription thread
    ''' starts, because that thread reads sCurrentActivationKey, which
    ''' UpdateCurrentLicenseInformation sets from the active license.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' oLanguage must be assigned before the form loads; otherwise the GiveLine calls throw a
        ' NullReferenceException.
        UpdateLanguage()
        ' Set the title of the form.
        Dim applicationTitle As String
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        ' Initialize all of the text displayed on the About Box.
        LabelProductName.Text = My.Application.Info.ProductName
        LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        LabelCopyright.Text = My.Application.Info.Copyright
        LabelCompanyName.Text = My.Application.Info.CompanyName


        Try
            ' The resources path is joined directly with the file name, so it must end in a
            ' separator; any load failure falls back to a short placeholder text.
            RichTextBox_Licence.LoadFile(clsPaths.GetResourcesPath() & "License.rtf")

        Catch ex As Exception
            RichTextBox_Licence.Text = "License text not found."
        End Try
        Dim nLicenseTypeSetting As Integer = GetIniIntegerSetting(clsPaths.GetApplicationDataFolder(), "LICENSE", "LicenseType", BrimevioLicense.Manager.LicenseTypes.SingleLicense)

        'Display all the license available after the checks above
        UpdateCurrentLicenseInformation()


        ' The web lookup runs on a separate thread so the five-second timeout cannot freeze the
        ' dialog; the shared field keeps only the most recently started thread.
        oGetSubscriptionDays = New Threading.Thread(AddressOf GetSubscriptionDays)
        oGetSubscriptionDays.SetApartmentState(Threading.ApartmentState.STA)
        oGetSubscriptionDays.Start(mySubscriptionCheckDelegate)
    End Sub
    ''' <summary>
    ''' Results only reach the form through BeginInvoke, which hands the delegate call to the UI
    ''' thread. A reply of "NO" or non-numeric text reports no information. A non-OK status or any
    ''' exception, including a timeout, reports nothing, so the text box just lacks a subscription
    ''' line.
    ''' </summary>
    Public Sub GetSubscriptionDays(ByVal oMyDelegate As SubscriptionCheckDelegate)
        Try

            ' The activation key is appended to the query string as it stands; it is empty when no
            ' license supplied one.
            Dim request As HttpWebRequest = WebRequest.Create(frmMain.GetWebServerAddress() & "BrimevioWebStoreActivation/GetSubscriptionDays.aspx?key=" & sCurrentActivationKey)

            ' Timeout is in milliseconds, so the request gives up after five seconds.
            request.Timeout = 5000

            ' Perform the request by calling GetResponse and specifying the 
            ' HttpWebResponse class.

            Dim response As HttpWebResponse = request.GetResponse()

            ' Validate that the response returned an HTTP 200 result (OK), and 
            ' then get a stream containing the response.
            If response.StatusCode = HttpStatusCode.OK Then

                Dim receiveStream As System.IO.Stream = response.GetResponseStream()
                Dim strReader As New System.IO.StreamReader(receiveStream)

                Dim sReadString As String = strReader.ReadToEnd()
                If sReadString = "NO" Then
                    'No subscription
                    Me.BeginInvoke(oMyDelegate, New Object() {False, 0})
                Else
                    Dim nDaysLeft As Integer = 0
                    ' A numeric reply such as "12" is passed on as 12 days; a negative number
                    ' reaches the informer unchanged and is shown as expired.
                    If Integer.TryParse(sReadString, nDaysLeft) Then
                        Me.BeginInvoke(oMyDelegate, New Object() {True, nDaysLeft})
                    Else
                        Me.BeginInvoke(oMyDelegate, New Object() {False, 0})
                    End If
                End If
            End If

        Catch ex As Exception
            ' Do nothing because we could not check.

        End Try
    End Sub
    ''' <summary>
    ''' Unlike GetIniIntegerSetting, this checks that settings.txt exists first; a missing file and
    ''' a missing key both return -1, so the caller cannot tell them apart.
    ''' </summary>
    Private Function GetUserSelectedLicenseModel(ByVal sAppdataFolder As String) As BrimevioLicense.Manager.LicenseTypes
        Dim sSettingsFileName As String = sAppdataFolder & "settings.txt"
        If File.Exists(sSettingsFileName) = False Then
            Return -1
        End If
        Return New BrimevioFileIO.IniFile(sSettingsFileName).GetInteger("LICENSE", "LicenseType", -1) 'Getting the setting for the license type selected
    End Function
    ''' <summary>
    ''' The folder must end with a separator because "settings.txt" is appended directly.
    ''' </summary>
    Private Function GetIniIntegerSetting(ByVal sAppdataFolder As String, ByVal sGroup As String, ByVal sKey As String, ByVal nDefaultValue As Integer) As Integer
        Dim sSettingsFileName As String = sAppdataFolder & "settings.txt"
        Return New BrimevioFileIO.IniFile(sSettingsFileName).GetInteger(sGroup, sKey, nDefaultValue)
    End Function
    Private Function GetIniStringSetting(ByVal sAppdataFolder As String, ByVal sGroup As String, ByVal sKey As String, ByVal nDefaultValue As String) As String
        Dim sSettingsFileName As String = sAppdataFolder & "settings.txt"
        Return New BrimevioFileIO.IniFile(sSettingsFileName).GetString(sGroup, sKey, nDefaultValue)
    End Function

    ''' <summary>
    ''' Fills the license text and button states. It tries the license model chosen in settings,
    ''' then a trial license if none was found, then a "No license available" message with the
    ''' HostID. It runs on load and again after every wizard closes.
    ''' </summary>
    Private Sub UpdateCurrentLicenseInformation()

        Dim sAppDataFolder As String = clsPaths.GetApplicationDataFolder()
        Dim bLicenseAvailable As Boolean = False

        'Checking what option the user intended to use

        Dim eLicenseTypeSetting As BrimevioLicense.Manager.LicenseTypes = GetUserSelectedLicenseModel(sAppDataFolder)
        ' A value read from settings that is below SingleLicense, such as the -1 fallback, skips
        ' both the single and floating branches and goes straight to the trial check.
        If (eLicenseTypeSetting >= BrimevioLicense.Manager.LicenseTypes.SingleLicense) Then

            'User intended to use a SingleLicense or a FloatingLicense
            If (eLicenseTypeSetting = BrimevioLicense.Manager.LicenseTypes.SingleLicense) Then
                'User intended to use a single license option, so showing it here

                Dim clsDisplayLicense As clsLicenseInformation = BrimevioLicense.Manager.GetSingleLicenseInformation(BrimevioLicense.Manager.GetLicenseDataFolder(BrimevioLicense.Manager.LicenseTypes.SingleLicense), BrimevioLicense.Manager.LicenseTypes.SingleLicense, "brimevio", GetApplicationVersion(), bLicenseAvailable)
                ' The activation key is only taken from a license that returned information;
                ' otherwise sCurrentActivationKey keeps its previous value.
                If (Not clsDisplayLicense Is Nothing) Then
                    TextBox_LicenseInformation.Text = clsDisplayLicense.SummaryText
                    sCurrentActivationKey = clsDisplayLicense.ActivationKey
                    frmMain.bLicense = True
                End If
                'Hiding the borrow button because borrow allowed via network only
                ButtonBorrowLicense.Visible = False
            ElseIf (eLicenseTypeSetting = BrimevioLicense.Manager.LicenseTypes.FloatingLicense) Then
                'User intended to use a floating license option, so showing it here

                If (frmMain.FloatingLicense <> IntPtr.Zero) Then
                    ' The floating license is only queried when the main form holds a nonzero
                    ' handle; bIsBorrowed is passed along and later decides the borrow button's
                    ' text and behavior.
                    Dim clsDisplayLicense As clsLicenseInformation = BrimevioLicense.Manager.GetFloatingLicenseInformation(frmMain.FloatingLicense, BrimevioLicense.Manager.LicenseTypes.FloatingLicense, "jigifloating", GetApplicationVersion(), bLicenseAvailable, bIsBorrowed)

                    If (Not clsDisplayLicense Is Nothing) Then
                        If clsDisplayLicense.Expiration.ToLower = "permanent" Then
                            ' A permanent floating license has no day count, so 30 is used as the
                            ' number of days offered to the borrow dialog.
                            nDaysLeft = 30 'Give enough time to checkexpiration
                        Else
                            nDaysLeft = clsDisplayLicense.DaysLeft
                        End If


                        Dim sActivationKey As String = clsDisplayLicense.SummaryText
                        ' The server and port defaults here, "localhost" and "5053", match those
                        ' used when borrowing, so the displayed values agree with what a borrow
                        ' request uses.
                        sActivationKey += vbCrLf & " License server: " & GetIniStringSetting(clsPaths.GetApplicationDataFolder(), "LICENSE", "LicenseServerName", "localhost")
                        sActivationKey += vbCrLf & " Port: " & GetIniStringSetting(clsPaths.GetApplicationDataFolder(), "LICENSE", "LicenseServerPort", "5053")
                        TextBox_LicenseInformation.Text = sActivationKey
                        sCurrentActivationKey = clsDisplayLicense.ActivationKey

                    End If

                    If bLicenseAvailable Then
                        ButtonBorrowLicense.Enabled = True
                    Else
                        ButtonBorrowLicense.Enabled = False
                    End If

                End If
            End If

        End If


        ' Runs for every path that found no license, including an unknown or missing license model
        ' setting.
        If bLicenseAvailable = False Then
            ' Showing trial license in the below function
            Dim clsDisplayLicense As clsLicenseInformation = BrimevioLicense.Manager.GetSingleLicenseInformation(BrimevioLicense.Manager.GetLicenseDataFolder(BrimevioLicense.Manager.LicenseTypes.TrialLicense), BrimevioLicense.Manager.LicenseTypes.TrialLicense, "brimevio", GetApplicationVersion(), bLicenseAvailable)

            If (Not clsDisplayLicense Is Nothing) Then
                TextBox_LicenseInformation.Text = clsDisplayLicense.SummaryText
                frmMain.bLicense = True
            End If

            'Hiding the borrow button because borrow allowed via network only
            ButtonBorrowLicense.Enabled = False

        End If

        ' This second check comes after the trial lookup, which receives bLicenseAvailable as an
        ' argument, so the "No license available" text replaces the display only when the flag is
        ' still False at this point.
        If bLicenseAvailable = False Then
            TextBox_LicenseInformation.Text = "No license available" & vbCrLf & " HostID: " & BrimevioLicense.Manager.GetHostID

            frmMain.bLicense = bLicenseAvailable

            ' Hiding or Showing the borrow or return button based on the situation above
        End If

        ' When a license is borrowed, the button is enabled and relabelled so that a click returns
        ' it instead of starting a new borrow.
        If bIsBorrowed = True Then
            ButtonBorrowLicense.Enabled = bIsBorrowed
            ButtonBorrowLicense.Text = oLanguage.GiveLine(977)
        Else
            ButtonBorrowLicense.Text = oLanguage.GiveLine(976)
        End If

        'If license is granted then no trial activation is being performed, So disabling the button
        If bLicenseAvailable = True Then
            ButtonFreeTRial.Enabled = False
        Else
            ButtonFreeTRial.Enabled = True 'Keeping it enabled
        End If
    End Sub
    Private Function GetApplicationVersion() As String
        Return My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
    End Function
    ''' <summary>
    ''' Public so other code can open the single-license wizard; ShowDialog blocks until the wizard
    ''' closes, and the display is then refreshed to show any new activation.
    ''' </summary>
    Public Sub ActivateLicense()
        Dim frmCurrentWizard As New frmSingleLicenseWizard
        frmCurrentWizard.oLanguage = oLanguage
        frmCurrentWizard.MainForm = MainForm
        MainForm.AddOwnedForm(frmCurrentWizard)
        frmCurrentWizard.CurrentActivationKey = sCurrentActivationKey

        frmCurrentWizard.ShowDialog()

        UpdateCurrentLicenseInformation()
    End Sub
    Private Sub Button_ActivateLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SingleLicense.Click
        ActivateLicense()
    End Sub

    Private Sub Button_ConnectServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNetworkLicense.Click
        ' As with the other wizards, the display is refreshed only after the modal dialog returns.
        Dim frmCurrentWizard As New frmNetworkLicenseWizard

        'This form will be closed when the main form is closed
        MainForm.AddOwnedForm(frmCurrentWizard)

        frmCurrentWizard.MainForm = MainForm
        frmCurrentWizard.oLanguage = oLanguage

        frmCurrentWizard.ShowDialog()

        UpdateCurrentLicenseInformation()
    End Sub
    Private Sub Button_ManageServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'This form will be closed when the main form is closed
        Dim sAppDataFolder As String = clsPaths.GetApplicationDataFolder()

        Dim sLastSetServerName As String = GetIniStringSetting(sAppDataFolder, "LICENSE", "LicenseServerName", CType(1, String))

        ' An empty answer or a cancelled InputBox leaves the settings untouched and opens nothing.
        Dim sServer As String = InputBox("Specify the server name or IP address", "Server name", sLastSetServerName)

        If sServer <> "" Then
            If sLastSetServerName = "" Then
                Dim sSettingsFileName As String = sAppDataFolder & "settings.txt"
                Dim oIniFile As New BrimevioFileIO.IniFile(sSettingsFileName)
                oIniFile.WriteString("LICENSE", "LicenseServerName", sServer)
            End If

            ' Opens the server's page on port 5054 in the default browser.
            System.Diagnostics.Process.Start("http://" & sServer & ":5054")
        End If

    End Sub


    ''' <summary>
    ''' Behaves as a toggle: when a license is borrowed, a click returns it at once without a
    ''' dialog; otherwise it opens the borrow wizard with the days left and server settings.
    ''' </summary>
    Private Sub Button_BorrowLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBorrowLicense.Click
        Dim sAppDataFolder As String = clsPaths.GetApplicationDataFolder()

        Dim sServer As String = GetIniStringSetting(sAppDataFolder, "LICENSE", "LicenseServerName", "localhost")
        Dim sPort As String = GetIniStringSetting(sAppDataFolder, "LICENSE", "LicenseServerPort", "5053")

        'Hack: Transferred the return code in the borrow release function, so releasing the license here.
        If bIsBorrowed Then
            ' The wait cursor covers the blocking call to the license server and is restored
            ' before the display is refreshed.
            Me.Cursor = Cursors.WaitCursor
            frmBorrowLicense.BorrowLicense(-1, sServer, sPort)
            Me.Cursor = Cursors.Default
            UpdateCurrentLicenseInformation()
            Exit Sub
        End If

        Dim frmCurrentWizard As New frmBorrowLicense

        'This form will be closed when the main form is closed
        MainForm.AddOwnedForm(frmCurrentWizard)

        frmCurrentWizard.oLanguage = oLanguage


        frmCurrentWizard.MainForm = MainForm
        ' nDaysLeft is only set in the floating branch, so for other license types it is 0 or the
        ' value from an earlier refresh.
        frmCurrentWizard.DaysLeft = nDaysLeft
        frmCurrentWizard.sServerName = sServer
        frmCurrentWizard.sServerPort = sPort

        frmCurrentWizard.ShowDialog()

        UpdateCurrentLicenseInformation()
    End Sub
    ''' <summary>
    ''' Sets the borrow button to its borrow label; UpdateCurrentLicenseInformation may then change
    ''' it to the return label when a license is borrowed.
    ''' </summary>
    Public Sub UpdateLanguage()
        GroupBoxLicenseInformation.Text = oLanguage.GiveLine(972)
        GroupBoxAgreement.Text = oLanguage.GiveLine(973)
        Me.Text = oLanguage.GiveLine(961)
        Button_SingleLicense.Text = oLanguage.GiveLine(974)
        ButtonNetworkLicense.Text = oLanguage.GiveLine(975)
        ButtonBorrowLicense.Text = oLanguage.GiveLine(976)
        ButtonFreeTRial.Text = oLanguage.GiveLine(996)
    End Sub

    Private Sub GroupBoxLicensaeInformation_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBoxLicenseInformation.Enter

    End Sub

    Private Sub ButtonFreeTRial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFreeTRial.Click
        Dim frmCurrentWizard As New frmTrialLicense
        ' Unlike the other wizards, this one gets the About form as its MainForm, while MainForm
        ' still owns it.
        frmCurrentWizard.MainForm = Me
        frmCurrentWizard.oLanguage = oLanguage

        MainForm.AddOwnedForm(frmCurrentWizard)
        frmCurrentWizard.ShowDialog()
        UpdateCurrentLicenseInformation()
    End Sub
End Class
