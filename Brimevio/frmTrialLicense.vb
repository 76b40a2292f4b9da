Imports System.Windows.Forms
Imports JalmeTra
Imports BrimevioFileIO
Imports System.IO
Imports System.Net

Public Class frmTrialLicense

    ''' <summary>
    ''' Filled on Load by UpdateHostID with the host ID followed by the decimal sum of its character
    ''' codes.
    ''' </summary>
    Dim HostId As String

    Public oLanguage As LanguageDataBase
    Public MainForm As Form

    Private Sub Button_Activate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Activate.Click
        Dim sUserName As String = TextBox_Name.Text
        Dim sTelephone As String = TextBox_Telephone.Text
        Dim sEmail As String = TextBox_Email.Text

        ' The entered details are saved to the root settings.txt before validation, so Load
        ' prefills them on the next opening even when the check below fails.
        Dim oSettings As New IniFile(clsPaths.GetApplicationDataFolder & "settings.txt")
        oSettings.WriteString("LICENSE", "User", sUserName)
        oSettings.WriteString("LICENSE", "Telephone", sTelephone)
        oSettings.WriteString("LICENSE", "Email", sEmail)

        'Activate button pressed

        Dim bCheckOK As Boolean = True

        ' A name passes only with at least 4 characters and a space, so "Ann Lee" passes and
        ' "Anna" fails; telephone needs at least 4 characters, and email needs at least 7
        ' characters including "@".
        If sUserName.Length < 4 Then bCheckOK = False
        If sUserName.Contains(" ") = False Then bCheckOK = False

        If sTelephone.Length < 4 Then bCheckOK = False
        If sEmail.Length < 7 Then bCheckOK = False
        If sEmail.Contains("@") = False Then bCheckOK = False

        If bCheckOK Then
            Dim sLicenseServerWebSite As String = "http://203.0.113.10/"

            If File.Exists(clsPaths.GetApplicationDataFolder & "settings.txt") Then
                Dim sDomain As String = oSettings.GetString("SETTINGS", "ActivationDomain", "")
                If sDomain <> "" Then
                    sLicenseServerWebSite = sDomain
                End If
                If sLicenseServerWebSite.ToLower.StartsWith("http://") = False Then
                    sLicenseServerWebSite = "http://" & sLicenseServerWebSite
                End If
                If sLicenseServerWebSite.EndsWith("/") = False Then
                    sLicenseServerWebSite &= "/"
                End If
                oSettings = Nothing
            End If

            Dim sHostID As String = BrimevioLicense.Manager.GetHostID()
            ' Name and telephone go through ParseURLCharacters, while the email is appended
            ' unchanged.
            Dim sLicenseURL As String = sLicenseServerWebSite & "BrimevioWebActivation/GetTrialActivation.aspx?hostid=" & sHostID & "&version=" & GetApplicationVersion() & "&name=" & clsPaths.ParseURLCharacters(sUserName, True, True) & "&telephone=" & clsPaths.ParseURLCharacters(sTelephone, True, True) & "&email=" & sEmail
            ' The request runs on the UI thread, so the wait cursor stays up while the form blocks
            ' for as long as the 60 second timeout.
            Me.Cursor = Cursors.WaitCursor
            Dim sLicense As String = GetTrialLicense(sLicenseURL)
            Me.Cursor = Cursors.Default

            ' An empty result means GetTrialLicense caught an exception, such as a timeout or an
            ' unreachable server.
            If sLicense = "" Then
                'error do message
                Dim oMSG As New MessageForm
                MainForm.AddOwnedForm(oMSG)
                oMSG.Message = oLanguage.GiveLine(1012)
                oMSG.ShowDialog()
                Exit Sub
            End If
            ' Registered is written as 1 on this path and on every later outcome, including server
            ' messages and failed input checks.
            WriteRegisteredToIni(True)

            If sLicense.StartsWith("MESSAGE:") Then
                'server msg
                Dim oMSG As New MessageForm
                MainForm.AddOwnedForm(oMSG)
                oMSG.Message = oLanguage.GiveLine(1002)
                oMSG.ShowDialog()
                Exit Sub
            End If

            ' The folder is created if missing. The file name is appended directly, so the
            ' returned path must end with a separator.
            Dim sLicensePath As String = BrimevioLicense.Manager.GetLicenseDataFolder(BrimevioLicense.Manager.LicenseTypes.Trial)
            If Directory.Exists(sLicensePath) = False Then Directory.CreateDirectory(sLicensePath)
            sLicensePath &= "jigitrial.lic"
            Using sw As StreamWriter = New StreamWriter(sLicensePath)
                sw.Write(sLicense)
            End Using
            Me.Close()

            WriteRegisteredToIni(True)

            ' The confirmation is owned by MainForm, so it can still be shown after this form has
            ' closed.
            Dim oMSG2 As New MessageForm
            MainForm.AddOwnedForm(oMSG2)
            oMSG2.Message = oLanguage.GiveLine(1009)
            oMSG2.ShowDialog()

        Else
            WriteRegisteredToIni(True)

            'check not ok
            Dim oMSG3 As New MessageForm
            MainForm.AddOwnedForm(oMSG3)
            oMSG3.Message = oLanguage.GiveLine(979)
            oMSG3.ShowDialog()
        End If
        oSettings = Nothing

    End Sub


    ''' <summary>
    ''' The file lives in a subfolder named after the major version, so version 3.2 writes
    ''' "&lt;appdata&gt;3\settings.txt". This is separate from the root settings.txt that holds the
    ''' contact details.
    ''' </summary>
    Private Sub WriteRegisteredToIni(ByVal bIsRegistered As Boolean)
        Dim sVersion As String = My.Application.Info.Version.Major.ToString
        Dim sAppDataFolder As String = clsPaths.GetApplicationDataFolder() & sVersion
        If IO.Directory.Exists(sAppDataFolder) = False Then
            IO.Directory.CreateDirectory(sAppDataFolder)
        End If

        Dim oSettings As New IniFile(sAppDataFolder & "\settings.txt")
        If bIsRegistered Then
            oSettings.WriteInteger("LICENSE", "Registered", 1)
        Else
            oSettings.WriteInteger("LICENSE", "Registered", 0)
        End If
        oSettings = Nothing

    End Sub

    Private Function GetApplicationVersion() As String
        Return My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
    End Function

    ''' <summary>
    ''' Returns the response body on status OK. It returns a "MESSAGE:" text when the body is empty
    ''' or the status is not OK, and "" on any exception. Error statuses such as 404 make
    ''' GetResponse throw, so they end up as "".
    ''' </summary>
    Public Shared Function GetTrialLicense(ByVal sRequestURL As String) As String
        'Make a request to the server.
        Try
            Dim wreq As HttpWebRequest
            wreq = WebRequest.Create(sRequestURL)
            wreq.Timeout = 60000
            Dim wres As HttpWebResponse = wreq.GetResponse()
            If wres.StatusCode = HttpStatusCode.OK Then
                Dim responseStream As Stream
                responseStream = wres.GetResponseStream()
                Dim reader As StreamReader = New StreamReader(responseStream)
                Dim sResultFromServer As String = reader.ReadToEnd()
                wres.Close()

                If sResultFromServer = "" Then
                    Return "MESSAGE: unknown error: activation was not successfull"
                Else
                    Return sResultFromServer
                End If

            Else
                wres.Close()
                Return "MESSAGE: connection to server not available"
            End If

        Catch ex As System.Exception
            Return ""
        End Try

    End Function

    Private Sub frmActivation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing through the title bar or similar user action also marks the application as
        ' registered.
        If e.CloseReason = CloseReason.UserClosing Then
            WriteRegisteredToIni(True)
        End If

    End Sub

    Private Sub frmActivation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = oLanguage.GiveLine(996)
        Button_Activate.Text = oLanguage.GiveLine(996)

        LabelName.Text = oLanguage.GiveLine(993)
        LabelPhone.Text = oLanguage.GiveLine(994)
        LabelEmail.Text = oLanguage.GiveLine(995)

        Call UpdateHostID()

        ' Prefills the fields from the same root settings.txt that the activate button writes.
        Dim oSettings As New IniFile(clsPaths.GetApplicationDataFolder & "settings.txt")
        TextBox_Name.Text = oSettings.GetString("LICENSE", "User", "")
        TextBox_Telephone.Text = oSettings.GetString("LICENSE", "Telephone", "")
        TextBox_Email.Text = oSettings.GetString("LICENSE", "Email", "")
        oSettings = Nothing
    End Sub


    Private Sub UpdateHostID()
        Dim sHostid As String = BrimevioLicense.Manager.GetHostID()
        Dim sum As Integer = 0
        ' Adds the Asc code of every character, so the host ID "AB" gives 65+66=131 and HostId
        ' becomes "AB131".
        For i As Integer = 0 To sHostid.Length - 1
            Dim a_chr As Char = sHostid(i)
            Dim a_val As Integer = Asc(a_chr)
            sum += a_val
        Next i
        Dim val_str As String = sum
        Dim Control As String = sHostid & val_str
        HostId = Control

    End Sub


    ''' <summary>
    ''' Creates a new frmAbout without showing it and runs its activation.
    ''' </summary>
    Private Sub ActivateSub()
        'Activate
        Dim frmAbout As New frmAbout
        frmAbout.ActivateLicense()
    End Sub

End Class
