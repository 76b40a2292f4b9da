Imports System.Net
Imports System.IO
Imports BrimevioLicense
Imports JalmeTra.MessageForm
Imports JalmeTra
Imports BrimevioFileIO

''' <summary>
''' Wizard form that installs a single license, either by sending an activation key to the web
''' server or by copying a chosen license file. The Phase value (0 choice, 1 key, 2 file, 3
''' finished) decides which panel is shown and what the Previous and Next buttons do.
''' </summary>
Public Class frmSingleLicenseWizard

    Public oLanguage As LanguageDataBase
    Public MainForm As Form

    ''' <summary>
    ''' Setting Phase also calls DisplayPanel, so assigning it is how the wizard moves between
    ''' panels.
    ''' </summary>
    Public Property Phase() As Integer
        Get
            Return _nPhase
        End Get
        Set(ByVal value As Integer)
            _nPhase = value
            DisplayPanel(value)
        End Set
    End Property
    Private _nPhase As Integer = 0

    ''' <summary>
    ''' Sent to the server as the previousactivationkey parameter. It stays empty unless a caller
    ''' sets it before activation.
    ''' </summary>
    Public Property CurrentActivationKey() As String
        Get
            Return _sCurrentActivationKey
        End Get
        Set(ByVal value As String)
            _sCurrentActivationKey = value
        End Set
    End Property
    Private _sCurrentActivationKey As String = ""

    ''' <summary>
    ''' oLanguage must be assigned before the form loads, because Load calls this method first.
    ''' </summary>
    Public Sub UpdateLanguage()
        Me.Text = oLanguage.GiveLine(974)
        Me.RadioButton_ActivateActivationKey.Text = oLanguage.GiveLine(1007)
        Me.RadioButton_ActivateFile.Text = oLanguage.GiveLine(1008)
        Me.LabelActivationKey.Text = oLanguage.GiveLine(1007)
        Me.LabelFileLocation.Text = oLanguage.GiveLine(1008)
        Me.LabelFinished.Text = oLanguage.GiveLine(1009)
        Me.btnBrowse.Text = oLanguage.GiveLine(535)
        Me.btnPrevious.Text = oLanguage.GiveLine(1010)
        Me.btnNext.Text = oLanguage.GiveLine(1011)
    End Sub

    Private Sub frmSingleLicenseWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.UpdateLanguage()

        ' Placing all four panels at the same point makes them overlap, so DisplayPanel only has
        ' to toggle visibility. Load calls DisplayPanel(0) directly because _nPhase already starts
        ' at 0.
        Dim nLeft As Integer = 9
        Dim nTop As Integer = 12
        Dim ptPanelTopLeft As Point = New Point(nLeft, nTop)
        Me.Panel0.Location = ptPanelTopLeft
        Me.Panel1.Location = ptPanelTopLeft
        Me.Panel2.Location = ptPanelTopLeft
        Me.Panel3.Location = ptPanelTopLeft

        DisplayPanel(0)

    End Sub

    ''' <summary>
    ''' Each edit re-runs the format check, so Next is enabled only while the key passes
    ''' IsValidActivationKeyFormat.
    ''' </summary>
    Private Sub TextBox_ActivationKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ActivationKey.TextChanged
        EvaluateActivationKeyValidity()
    End Sub

    Private Sub TextBox_LicenseFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_LicenseFile.TextChanged
        EvaluateLicenseFileValidity()
    End Sub

    Private Sub EvaluateActivationKeyValidity()
        Dim sActivationKey As String = Me.TextBox_ActivationKey.Text.Trim
        If Me.IsValidActivationKeyFormat(sActivationKey) = True Then
            Me.btnNext.Enabled = True
        Else
            Me.btnNext.Enabled = False
        End If
    End Sub

    Private Function GetApplicationVersion() As String
        Return My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
    End Function

    ''' <summary>
    ''' Next stays disabled for a blank or missing path. For an existing file, it is enabled only if
    ''' Manager.CheckSingleLicense accepts it for "brimevio" and this version. The type, vendor,
    ''' name and host values it returns are not used here.
    ''' </summary>
    Private Sub EvaluateLicenseFileValidity()
        If Me.TextBox_LicenseFile.Text.Trim = "" Then
            Me.btnNext.Enabled = False
        ElseIf System.IO.File.Exists(Me.TextBox_LicenseFile.Text) = True Then
            Dim clsLicense As New Manager

            Dim nLicenseType As Integer = 0
            Dim sSoftwareVendor As String = ""
            Dim sSoftwareName As String = ""
            Dim sHostID As String = ""
            If Manager.CheckSingleLicense(Me.TextBox_LicenseFile.Text, "brimevio", GetApplicationVersion(), nLicenseType, sSoftwareVendor, sSoftwareName, sHostID) = False Then
                Me.btnNext.Enabled = False
            Else
                Me.btnNext.Enabled = True
            End If
        Else
            Me.btnNext.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The key has three four-character parts at offsets 0, 5 and 10. The characters at offsets 4
    ''' and 9 are never inspected, so any separator passes. The third part must equal the last four
    ''' digits of the sum of the first two. For example, "1234-5678-6912" passes because
    ''' 1234+5678=6912.
    ''' </summary>
    Private Function IsValidActivationKeyFormat(ByVal sActivationKey As String) As Boolean
        If sActivationKey.Length <> 14 Then Return False

        Dim sPartA As String = sActivationKey.Substring(0, 4)
        Dim sPartB As String = sActivationKey.Substring(5, 4)
        Dim sControl As String = sActivationKey.Substring(10, 4)

        Dim nPartA As Integer = 0
        Dim nPartB As Integer = 0

        ' Integer.TryParse with default styles also accepts a leading sign or surrounding spaces,
        ' so a part such as " 12" or "-012" still parses.
        If Integer.TryParse(sPartA, nPartA) = False Then Return False
        If Integer.TryParse(sPartB, nPartB) = False Then Return False

        Dim nCalculatedControl As Integer = nPartA + nPartB
        ' Sums below 1000 have fewer than four digits, so the Substring on the next check could
        ' not take four characters. They are rejected instead, for example 0100+0200=300.
        If nCalculatedControl < 1000 Then Return False

        Dim sControlValidationString As String = nCalculatedControl.ToString
        ' Only the last four digits are compared when the sum has five digits. For example,
        ' 6000+5000=11000 needs control "1000".
        If sControlValidationString.Substring(sControlValidationString.Length - 4, 4) <> sControl Then Return False

        Return True

    End Function

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim fileSelect As OpenFileDialog = New OpenFileDialog
        fileSelect.Filter = "License file|*.lic"
        fileSelect.ShowDialog()

        ' A cancelled dialog leaves FileName empty, and the text box is then left unchanged.
        ' Assigning a path raises TextChanged, which runs EvaluateLicenseFileValidity; the
        ' following line then enables Next.
        If fileSelect.FileName <> "" Then
            Me.TextBox_LicenseFile.Text = fileSelect.FileName
            btnNext.Enabled = True
        End If

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Select Case Me.Phase
            Case 0 '-> start choice
                If Me.RadioButton_ActivateActivationKey.Checked = True Then
                    Me.Phase = 1
                Else
                    Me.Phase = 2
                End If
            ' An empty result from ActivateWithActivationKey means success. On any other result,
            ' the user sees the localized line rather than the text the server returned.
            Case 1 '-> activation key
                Dim sActivationKey As String = Me.TextBox_ActivationKey.Text
                Dim sHostID As String = clsNetworkAdapter.GetHostID
                Dim sPreviousActivationKey As String = Me.CurrentActivationKey

                Dim sResult As String = ActivateWithActivationKey(sActivationKey, sHostID, sPreviousActivationKey)
                If sResult = "" Then
                    Me.Phase = 3
                Else
                    Dim MyMessage As New MessageForm
                    MainForm.AddOwnedForm(MyMessage)
                    MyMessage.Message = Me.oLanguage.GiveLine(1012)
                    MyMessage.ShowDialog()
                End If
            Case 2 '-> license file
                Dim sLicenseFolder As String = Manager.GetLicenseDataFolder(Manager.LicenseTypes.SingleFile)
                If Directory.Exists(sLicenseFolder) = False Then
                    Directory.CreateDirectory(sLicenseFolder)
                End If
                ' sLicenseFile is built by plain concatenation, so GetLicenseDataFolder has to
                ' return a path ending in a separator.
                Dim FI As FileInfo = New FileInfo(Me.TextBox_LicenseFile.Text)
                Dim sLicenseFile As String = sLicenseFolder & FI.Name

                Dim DI As New DirectoryInfo(sLicenseFolder)
                Dim lstFileInfo As FileInfo() = DI.GetFiles()

                ' Every existing .lic file in the folder is renamed by appending the current tick
                ' count, for example "a.lic" becomes "a.lic638…". Renamed files no longer end in
                ' ".lic", and File.Copy below, which does not overwrite, cannot collide with an
                ' old license of the same name.
                For Each fInfo As FileInfo In lstFileInfo
                    If fInfo.Name.ToLower.EndsWith(".lic") = True Then
                        File.Move(fInfo.FullName, fInfo.FullName & Now.Ticks.ToString)
                    End If
                Next

                System.IO.File.Copy(Me.TextBox_LicenseFile.Text, sLicenseFile)

                ' Records in settings.txt that the single-file license type is in use, the same
                ' value the key path writes.
                WriteIniSetting(clsPaths.GetApplicationDataFolder, "LICENSE", "LicenseType", Manager.LicenseTypes.SingleFile)

                Me.Phase = 3

            ' Phase 3 shows the finished panel with Next enabled, so a further click closes the
            ' wizard.
            Case 3 'finished
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Returns "" when a license was received, validated and stored, and otherwise returns a
    ''' message text. The key, host ID and previous key are appended to the query string as given.
    ''' </summary>
    Private Function ActivateWithActivationKey(ByVal sActivationKey As String, ByVal sHostID As String, ByVal sPreviousActivationKey As String) As String

        Dim sActivationUrl As String = frmMain.GetWebServerAddress() & "BrimevioWebStoreActivation/Activate.aspx?activationkey=" & sActivationKey & "&hostid=" & sHostID & "&previousactivationkey=" & sPreviousActivationKey
        ' Every failure inside this block, including file errors while storing the license, lands
        ' in the Catch and is reported as the connection message.
        Try
            Dim httpReq As HttpWebRequest = HttpWebRequest.Create(sActivationUrl)
            ' Timeout is in milliseconds, so the request gives up after 10 seconds.
            httpReq.Timeout = 10000

            Dim response As HttpWebResponse = httpReq.GetResponse()
            If response.StatusCode = HttpStatusCode.OK Then

                Dim stream As Stream = response.GetResponseStream()
                Dim sResponse As String = New StreamReader(stream).ReadToEnd
                response.Close()

                ' Server responses starting with "MESSAGE:" are errors; removing "MESSAGE: "
                ' returns only the message body. Any other body is treated as the license file's
                ' contents.
                If sResponse.StartsWith("MESSAGE:") = True Then
                    Return sResponse.Replace("MESSAGE: ", "")
                Else
                    ' A GUID name gives a unique temporary file, so the received license can be
                    ' checked with the same file-based CheckSingleLicense call used for chosen
                    ' files.
                    Dim sReceivedLicenseFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".lic")
                    Try
                        Using swReceived As StreamWriter = New StreamWriter(sReceivedLicenseFile)
                            swReceived.Write(sResponse)
                        End Using

                        Dim nLicenseType As Integer = 0
                        Dim sSoftwareVendor As String = ""
                        Dim sSoftwareName As String = ""
                        Dim sLicenseHostID As String = ""
                        If Manager.CheckSingleLicense(sReceivedLicenseFile, "brimevio", GetApplicationVersion(), nLicenseType, sSoftwareVendor, sSoftwareName, sLicenseHostID) = False Then
                            ' Unlike server messages, this return value keeps the "MESSAGE: "
                            ' prefix. The Finally block still runs first and deletes the temporary
                            ' file.
                            Return "MESSAGE: license not valid"
                        End If
                    Finally
                        If System.IO.File.Exists(sReceivedLicenseFile) = True Then
                            System.IO.File.Delete(sReceivedLicenseFile)
                        End If
                    End Try

                    Dim sLicenseFolder As String = Manager.GetLicenseDataFolder(Manager.LicenseTypes.SingleFile)
                    If Directory.Exists(sLicenseFolder) = False Then
                        Directory.CreateDirectory(sLicenseFolder)
                    End If
                    Dim sLicenseFile As String = sLicenseFolder & "brimevio.lic"
                    ' An existing brimevio.lic is kept under a tick-suffixed name before the new
                    ' license is written with the same name.
                    If System.IO.File.Exists(sLicenseFile) = True Then
                        System.IO.File.Move(sLicenseFile, sLicenseFile & Now.Ticks.ToString)
                    End If
                    Using sw As StreamWriter = New StreamWriter(sLicenseFile)
                        sw.Write(sResponse)
                    End Using

                    WriteIniSetting(clsPaths.GetApplicationDataFolder, "LICENSE", "LicenseType", Manager.LicenseTypes.SingleFile)

                    Return ""

                End If
            Else
                ' A non-OK status is closed and reported like a failed connection. Many error
                ' statuses instead make GetResponse throw a WebException, which the Catch handles
                ' the same way.
                response.Close()
                Return "MESSAGE: connection to server not available"
            End If
        Catch ex As Exception
            Return "MESSAGE: connection to server not available"
        End Try
    End Function

    ''' <summary>
    ''' The settings file is "settings.txt" appended directly to the given folder path, so that path
    ''' needs a trailing separator.
    ''' </summary>
    Private Sub WriteIniSetting(ByVal sAppdataFolder As String, ByVal sGroup As String, ByVal sKey As String, ByVal nValue As Integer)
        Dim sIniFile As String = sAppdataFolder & "settings.txt"
        Dim IniFile As IniFile = New IniFile(sIniFile)
        IniFile.WriteInteger(sGroup, sKey, nValue)
    End Sub

    ''' <summary>
    ''' Each case shows exactly one panel and hides the other three. Previous is disabled on the
    ''' first and last panels. On the key and file panels, Next follows the matching validity check,
    ''' so a value entered earlier keeps its enabled state.
    ''' </summary>
    Private Sub DisplayPanel(ByVal nPanelIndex As Integer)

        Dim nLeft As Integer = 9
        Dim nTop As Integer = 12
        Dim ptPanelTopLeft As Point = New Point(nLeft, nTop)
        Select Case nPanelIndex
            Case 0 '-> initial choice
                Me.btnPrevious.Enabled = False
                Me.btnNext.Enabled = True
                Me.Panel0.Location = ptPanelTopLeft
                Me.Panel0.Visible = True
                Me.Panel1.Visible = False
                Me.Panel2.Visible = False
                Me.Panel3.Visible = False
            Case 1 '-> activation key 
                Me.btnPrevious.Enabled = True
                Me.EvaluateActivationKeyValidity()
                Me.Panel0.Visible = False
                Me.Panel1.Visible = True
                Me.Panel1.Location = ptPanelTopLeft
                Me.Panel2.Visible = False
                Me.Panel3.Visible = False
            Case 2 '-> license file
                Me.btnPrevious.Enabled = True
                Me.EvaluateLicenseFileValidity()
                Me.Panel0.Visible = False
                Me.Panel1.Visible = False
                Me.Panel2.Visible = True
                Me.Panel2.Location = ptPanelTopLeft
                Me.Panel3.Visible = False
            Case 3 'finished
                Me.btnPrevious.Enabled = False
                Me.btnNext.Enabled = True
                Me.Panel0.Visible = False
                Me.Panel1.Visible = False
                Me.Panel2.Visible = False
                Me.Panel3.Visible = True
                Me.Panel3.Location = ptPanelTopLeft
        End Select
    End Sub

    ''' <summary>
    ''' Both input panels return to the choice panel. Nothing happens on the finished panel, where
    ''' DisplayPanel has already disabled Previous.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Select Case Me.Phase
            Case 1
                Me.Phase = 0
            Case 2
                Me.Phase = 0
            Case 3

        End Select
    End Sub
End Class
