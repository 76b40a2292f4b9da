Option Explicit On

Imports JalmeTra
Imports GalneZa
Imports BrimevioFileIO
Imports BrimevioLicense
Imports System.Threading

Public Class frmMain
#Region "Threading declarations"
    ''' <summary>
    ''' Test switch: when True, CreateNewStatics and CreateNewTrussJoint give every new module
    ''' License = True whatever bLicense holds.
    ''' </summary>
    Dim TestAcess As Boolean = False

    ''' <summary>
    ''' Shared overload that blocks the calling thread. CInt narrows the Long, so a value above
    ''' Integer.MaxValue raises an OverflowException instead of sleeping. Calls such as Sleep(200)
    ''' resolve here, because the Integer argument widens to Long.
    ''' </summary>
    Public Shared Sub Sleep(ByVal dwMilliseconds As Long)
        Thread.Sleep(CInt(dwMilliseconds))
    End Sub
#End Region

#Region "DPI Support functions"
   
    'DPI support
    Public Declare Function SetProcessDPIAware Lib "user32.dll" () As Boolean

#End Region

#Region "Declarations"
    'This informations is sent to children
    Public oDesignCode As New DesignCode

    'Settings file name
    Public Const SettingsFileName = "settings.txt"

    ''' <summary>
    ''' Holds the thread started by CheckLicence to run CheckAndShowLicensePurchaseMessage. It is
    ''' replaced each time that path runs.
    ''' </summary>
    Public Shared oCheckLicensePurchaseThread As Thread = Nothing
    ''' <summary>
    ''' Created with the form. SplashScreenthread shows it modally on its own thread, frmMain_Load
    ''' feeds it status text, and CloseSplash ends it (CheckLicence may end it earlier).
    ''' </summary>
    Dim oSplashScreen As New frmSplashScreen
    Dim oSplashcreenThread As System.Threading.Thread = Nothing
    Dim oMainMenu As New frmMainMenu
    ''' <summary>
    ''' One language database is handed to the main menu, every module, the news control and the
    ''' dialogs. Changing its selections and then calling UpdateLanguage is how a language switch
    ''' reaches them.
    ''' </summary>
    Public oLanguage As New LanguageDataBase(LanguageDataBase.Report.Report_english)

    ''' <summary>
    ''' Result of the latest CheckLicence call. Modules receive it when created and again in
    ''' UpdateLicenseTomodules.
    ''' </summary>
    Public bLicense As Boolean = False

    'Indicates if we are testing Trial version of the program
    Public bIsInTrialPeriod As Boolean = False
    ''' <summary>
    ''' Set True just before a license or trial message form is opened.
    ''' </summary>
    Private Shared bIsLicenseExpiresSignOpen As Boolean = False

    'Floating license handles
    Public Shared FloatingLicenseHandle As IntPtr
    ''' <summary>
    ''' Set as a pair only when a floating checkout succeeds. While the handle is nonzero,
    ''' CheckLicence (before rechecking) and FormClosing must check the license back in and close
    ''' the handle.
    ''' </summary>
    Public Shared FloatingLicense As IntPtr
#End Region

#Region "Preferences"
    ''' <summary>
    ''' Re-labels the main menu and every open tab. Each tab's content is taken from
    ''' Controls.Item(0), which holds because CreateNewStatics, CreateNewTrussJoint and
    ''' CreateNewsTab each add exactly one docked control.
    ''' </summary>
    Sub UpdateLanguage()
        'If we change the language reselect the selected
        oMainMenu.UpdateLanguage()

        'And update the language to all open tabs
        For Each tabpage As TabPage In TabControl_Documents.TabPages
            If TypeOf (tabpage.Controls.Item(0)) Is StaticsUI Then
                CType(tabpage.Controls.Item(0), StaticsUI).UpdateLanguage()
            End If

            If TypeOf (tabpage.Controls.Item(0)) Is DesignModule Then
                CType(tabpage.Controls.Item(0), DesignModule).UpdateLanguage()
            End If

            ' The news tab title is a localized line, and its page depends on the UI language, so
            ' the page is reloaded as well.
            If TypeOf (tabpage.Controls.Item(0)) Is NewsControl Then
                tabpage.Text = oLanguage.GiveLine(992)
                CType(tabpage.Controls.Item(0), NewsControl).UpdateLanguage()
                UpdateNews()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Pushes the global code settings into each open module. Only four values are copied into the
    ''' module's own DesignCode, and the object is not replaced, so the rest of each module's state
    ''' stays put. SetDefaultGammaFactors runs after all four are copied, in the same order
    ''' CreateNewStatics uses.
    ''' </summary>
    Sub UpdateCodeData()
        'And update the design code to all open tabs
        For Each tabpage As TabPage In TabControl_Documents.TabPages
            If TypeOf (tabpage.Controls.Item(0)) Is StaticsUI Then
                Dim oCurrentUI As StaticsUI = CType(tabpage.Controls.Item(0), StaticsUI)
                oCurrentUI.DesignCode.NationalAnnex = oDesignCode.NationalAnnex
                oCurrentUI.DesignCode.ReliabilityClass = oDesignCode.ReliabilityClass
                oCurrentUI.DesignCode.UseWeakSprings = oDesignCode.UseWeakSprings
                oCurrentUI.DesignCode.GeometryTolerance = oDesignCode.GeometryTolerance
                oCurrentUI.DesignCode.SetDefaultGammaFactors()
                oCurrentUI.UpdateCodeData()
            End If

            ' Truss joint modules are refreshed through RefreshCases on their DesignCode. Statics
            ' modules use their own UpdateCodeData instead.
            If TypeOf (tabpage.Controls.Item(0)) Is DesignModule Then

                Dim oCurrentUI As DesignModule = CType(tabpage.Controls.Item(0), DesignModule)
                oCurrentUI.DesignCode.NationalAnnex = oDesignCode.NationalAnnex
                oCurrentUI.DesignCode.ReliabilityClass = oDesignCode.ReliabilityClass
                oCurrentUI.DesignCode.UseWeakSprings = oDesignCode.UseWeakSprings
                oCurrentUI.DesignCode.GeometryTolerance = oDesignCode.GeometryTolerance
                oCurrentUI.DesignCode.SetDefaultGammaFactors()
                oCurrentUI.DesignCode.RefreshCases()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The preferences dialog gets this form so it can call back into it. The main menu is hidden
    ''' while the modal dialog is open. TabCount = 1 means only the news tab remains, so the menu is
    ''' shown again.
    ''' </summary>
    Sub ShowPrefereces()
        Dim oSettingsForm As New frmPreferences
        oSettingsForm.oMainForm = Me
        oMainMenu.Hide()
        oSettingsForm.ShowDialog()
        'If there are no modules open then activate mainmenu
        If TabControl_Documents.TabCount = 1 Then ShowMainMenu()

    End Sub


    'Clean temp files
    Private Sub ClearTempFolder()
        'Clean up temp folder
        'Determen file paths

        'Remember to clean up all possible ratian files in the temp folder
        Dim sTempPath As String = BrimevioFileIO.clsPaths.GetTempPath
        ' Creating the folder first keeps GetDirectories and GetFiles from throwing on a first
        ' run.
        If System.IO.Directory.Exists(sTempPath) = False Then System.IO.Directory.CreateDirectory(sTempPath)

        ' Directories are removed recursively, then files. Any failure, such as a locked file,
        ' stops the remaining deletions and shows the message, and startup then continues.
        Try
            Dim directories() As String = System.IO.Directory.GetDirectories(sTempPath)
            Dim files() As String = System.IO.Directory.GetFiles(sTempPath)


            'delete all subdirectories
            For Each Dir As String In directories
                System.IO.Directory.Delete(Dir, True)
            Next

            'Delete all files
            For Each tempfile As String In files
                System.IO.File.Delete(tempfile)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    'Initialize user app data folder and settings
    Private Sub CheckUserAppDataFiles()
        'If user files are missing, copy empty ones from resources.

        'File location
        Dim sAppData As String = clsPaths.GetUserRoamingApplicationDataFolder()
        ' Both paths are joined with plain concatenation, so each folder string must already end
        ' in a separator. A file is copied only when missing, which keeps the user's edited
        ' section lists.
        Dim sPath As String = BrimevioFileIO.clsPaths.GetResourcesPath()

        'If user data folder doesn't exist create it
        If System.IO.Directory.Exists(sAppData) = False Then System.IO.Directory.CreateDirectory(sAppData)

        'Copy  user sections if doestn't exist
        If IO.File.Exists(sAppData & "UserSteelSections.txt") = False Then
            IO.File.Copy(sPath & "UserSteelSections.txt", sAppData & "UserSteelSections.txt")
        End If

        If IO.File.Exists(sAppData & "UserTimberSections.txt") = False Then
            IO.File.Copy(sPath & "UserTimberSections.txt", sAppData & "UserTimberSections.txt")
        End If

        If IO.File.Exists(sAppData & "UserConcreteSections.txt") = False Then
            IO.File.Copy(sPath & "UserConcreteSections.txt", sAppData & "UserConcreteSections.txt")
        End If
    End Sub


    'Write settings on disc if something has been changed
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Determine file location
        Dim sPath As String = clsPaths.GetApplicationDataFolder()
        ' Same settings location and name that frmMain_Load and CheckLicence read.
        Dim sFileLocation As String = sPath & SettingsFileName

        'If file doesn't exist create it
        If IO.File.Exists(sFileLocation) = False Then System.IO.File.Create(sFileLocation).Close()

        ' Only the two language selections and the national annex are saved here. The LICENSE and
        ' SETTINGS keys read elsewhere are left as they are in the file.
        Dim oIniFile As New IniFile(sFileLocation)

        'Save Language
        oIniFile.WriteInteger("LANGUAGE", "UILanguage", CInt(oLanguage.LanguageUI))
        oIniFile.WriteInteger("LANGUAGE", "ReportLanguage", CInt(oLanguage.ReportLanguage))

        'Save design code
        oIniFile.WriteInteger("DESIGNCODE", "Annex", CInt(oDesignCode.NationalAnnex))

        'Check in floating lisence
        If frmMain.FloatingLicenseHandle <> IntPtr.Zero Then
            Dim oManager As New Manager()
            Call oManager.CheckInFloatingLicense(FloatingLicense, "jigifloating", GetApplicationVersion, "")
            Manager.CloseHandle(FloatingLicenseHandle)
        End If

    End Sub

    'Handle form key events
    Private Sub frmMain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        'Esc
        If e.KeyValue = 27 Then

            ' KeyPreview, set in frmMain_Load, lets this form see Esc before the focused child
            ' does. Only a StaticsUI tab gets CancelPressed. The call is late bound through CObj,
            ' and any exception from it is ignored.
            Dim oTab As TabPage = TabControl_Documents.SelectedTab

            Try
                If TypeOf (oTab.Controls.Item(0)) Is StaticsUI Then
                    CObj(oTab.Controls.Item(0)).CancelPressed()
                End If

            Catch exp As Exception

            End Try
            oTab = Nothing
        End If


    End Sub
#End Region

#Region "Check licence"
    ''' <summary>
    ''' Parameterless overload with a fixed wait of 4000 ms.
    ''' </summary>
    Public Sub Sleep()
        Sleep(4000)
    End Sub
    ''' <summary>
    ''' Startup runs in order: start the splash thread, choose languages, set the license
    ''' environment, clear temp files, make sure user files exist, build the news tab, check the
    ''' license, apply the saved design code, relabel, open command line files, push the license to
    ''' modules, then close the splash and show the main menu. The Sleep calls block the UI thread
    ''' between status lines.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Tell the Main menu which form owns it
        oMainMenu.oMainForm = Me

        'Show that main menu is owned by main form
        Me.AddOwnedForm(oMainMenu)

        'Start splash screen and its rendering  thread
        oSplashcreenThread = New System.Threading.Thread(AddressOf SplashScreenthread)
        ' The splash runs its own message loop on this thread, so it keeps drawing while the load
        ' handler blocks.
        oSplashcreenThread.Start()

        oSplashScreen.ShowStatus("Setting Language..")

        'Localisation

        'Initialize form
        Me.Text = My.Application.Info.ProductName


        'Defining UI language
        Sleep(200)
      
        'Defining current culture
        Dim sLanguage As String = System.Globalization.CultureInfo.InstalledUICulture.TwoLetterISOLanguageName
        ' Stays 0 when no settings file exists, and that value becomes the national annex later
        ' on.
        Dim nDefaultDesignCode As Integer = 0

        'Set Reporting language and UI to same
        Dim sPath As String = clsPaths.GetApplicationDataFolder
        Dim sFileLocation As String = sPath & SettingsFileName
        ' Saved settings take priority over the installed culture. Missing keys read as 0.
        If IO.File.Exists(sFileLocation) Then
            Dim oIniFile As New IniFile(sFileLocation)
            Dim nUILanguage As Integer = oIniFile.GetInteger("LANGUAGE", "UILanguage", 0)
            Dim nReportLanguage As Integer = oIniFile.GetInteger("LANGUAGE", "ReportLanguage", 0)
            nDefaultDesignCode = oIniFile.GetInteger("DESIGNCODE", "Annex", 0)
            oLanguage.ReportLanguage = nReportLanguage
            oLanguage.LanguageUI = nUILanguage
        Else
            ' No settings file: only English, Finnish and Swedish cultures are mapped. Any other
            ' culture keeps the selections made by the LanguageDataBase constructor.
            If sLanguage.ToLower = "en" Then
                oLanguage.ReportLanguage = LanguageDataBase.LanguageSelectionReport.English 
                oLanguage.LanguageUI = LanguageDataBase.LanguageSelectionUI.English 
            End If

            If sLanguage.ToLower = "fi" Then
                oLanguage.ReportLanguage = LanguageDataBase.LanguageSelectionReport.Finnish 
                oLanguage.LanguageUI = LanguageDataBase.LanguageSelectionUI.Finnish 
            End If

            If sLanguage.ToLower = "sv" Then
                oLanguage.ReportLanguage = LanguageDataBase.LanguageSelectionReport.Swedish 
                oLanguage.LanguageUI = LanguageDataBase.LanguageSelectionUI.Swedish 
            End If
        End If

        ' Called once both selections are final and before the first localized status line is
        ' requested.
        oLanguage.InitializeArray()

        'Set keypreview
        Me.KeyPreview = True


        'Disable roaming
        BrimevioLicense.Manager.SetEnvironmentVariableEx("RLM_ROAM", "0")


        'Check licence when form loads
        oSplashScreen.ShowStatus(oLanguage.GiveLine(965))
        ' Pumps pending messages so the form and status text can repaint before the next blocking
        ' sleep.
        My.Application.DoEvents()
        Sleep(600)

        'Clear temp files
        ClearTempFolder()

        'Print checks the rest of user data
        CheckUserAppDataFiles()

        'Create news 

        oSplashScreen.ShowStatus(oLanguage.GiveLine(966))
        Sleep(500)

        ' Built before any document, so the news tab is always index 0. CloseModule, ShowAbout and
        ' the save handlers rely on that when they treat TabCount = 1 as "no documents open".
        CreateNewsTab()
        Application.DoEvents()

        'print status message.
        oSplashScreen.ShowStatus(oLanguage.GiveLine(967))
        Sleep(500)

        'Check licence
        bLicense = CheckLicence(True)

        'print status message.
        oSplashScreen.ShowStatus(oLanguage.GiveLine(969))
        Sleep(500)

        'Load default account and design code from disc
        oDesignCode.NationalAnnex = nDefaultDesignCode
        oDesignCode.SetDefaultGammaFactors()

        'Update language infu
        UpdateLanguage()

        'print status message.
        oSplashScreen.ShowStatus(oLanguage.GiveLine(970))
        Sleep(500)

        'See if we have command line parameters
        Dim sArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
        ' Each argument is opened as a document through OpenFile, which picks the module type from
        ' the file's content.
        For Each sFileName As String In sArgs
            OpenFile(sFileName)
        Next
        'Check for updates to licence
        UpdateLicenseTomodules()

        'print status message.
        oSplashScreen.ShowStatus(oLanguage.GiveLine(971))
        Sleep(500)

        'Close splash screen
        oSplashScreen.CloseSplash()

        'Show Main menu
        oMainMenu.Show()
    End Sub


    'Splash screen thread starts from here
    Sub SplashScreenthread()

        ' Blocks this worker thread until the splash is closed.
        oSplashScreen.ShowDialog()

    End Sub

    Public Sub CheckAndShowLicensePurchaseMessage(ByVal arrParameters() As Object)
        Dim nDaysLeft As Integer = DirectCast(arrParameters(0), Integer)
        Dim sLicenseType As String = DirectCast(arrParameters(1), String)
        Dim sActivationKey As String = DirectCast(arrParameters(2), String)

        Dim bIsSubscriptionLicense As Boolean = False
        Dim bShow As Boolean = False
        Dim nSubscriptionDaysleft As Integer = 0
        Dim bFoundWebSubscription As Boolean = False

        ' Without a key the server is not asked. nSubscriptionDaysleft then stays 0 and
        ' bFoundWebSubscription stays False, so no subscription message can follow.
        If sActivationKey <> "" Then
            bFoundWebSubscription = GetSubscriptionDays(nSubscriptionDaysleft, sActivationKey)
        End If


        Dim sMessage As String = nDaysLeft.ToString
        Dim bIsLicenseExp As Boolean = False

        ' Trial: warn only when fewer than 4 days remain. Negative counts are clamped to "0", so
        ' assigning 0 to the string gives "0".
        If bIsInTrialPeriod = True Then
            bIsLicenseExp = True
            If nDaysLeft < 4 Then
                sMessage = CStr(nDaysLeft)

                If CDbl(sMessage) < 0 Then
                    sMessage = 0
                End If

                bShow = True
            End If
        Else
            If bLicense = True Then
                bIsLicenseExp = True
                ' Non-permanent licenses warn inside 30 days. The comparison is case-insensitive
                ' because of ToLower.
                If sLicenseType.ToLower <> "permanent" Then
                    If nDaysLeft < 30 Then
                        If CDbl(sMessage) < 0 Then
                            sMessage = 0
                        End If
                        bShow = True
                    End If
                End If

                ' A server-confirmed subscription under 30 days switches to the subscription
                ' wording and replaces the count with the subscription days.
                If bFoundWebSubscription = True Then
                    bIsLicenseExp = True
                    If nSubscriptionDaysleft < 30 Then
                        bIsSubscriptionLicense = True
                        sMessage = nSubscriptionDaysleft.ToString
                        If CDbl(sMessage) < 0 Then
                            sMessage = 0
                        End If

                        bShow = True
                    End If
                Else
                    ' A negative value here comes only from the server answering "NO" or something
                    ' unparsable (-1000). That counts as an expired subscription shown with 0
                    ' days.
                    If nSubscriptionDaysleft < 0 Then
                        bIsLicenseExp = True
                        bIsSubscriptionLicense = True
                        sMessage = "0"
                        bShow = True
                    End If
                End If

            Else
                bIsLicenseExp = False
                bShow = True
            End If
        End If
        If bShow = True Then

            Dim sMsg As String
            If bIsSubscriptionLicense = False Then
                If bIsLicenseExp = False Then
                    sMsg = oLanguage.GiveLine(1002)
                Else
                    sMsg = oLanguage.GiveLine(1003) & " " & sMessage & " " & oLanguage.GiveLine(1006)
                End If
            Else
                If bIsLicenseExp = False Then
                    sMsg = oLanguage.GiveLine(1004)
                Else
                    sMsg = oLanguage.GiveLine(1005) & " " & sMessage & " " & oLanguage.GiveLine(1006)
                End If
            End If

            ' Shown modeless and owned by the main form, so startup is not held up waiting for the
            ' user.
            bIsLicenseExpiresSignOpen = True
            Dim osign As New MessageForm
            osign.Message = sMsg
            Me.AddOwnedForm(osign)
            osign.Show()

        End If


    End Sub


    ''' <summary>
    ''' Queries the activation server with a 5 s timeout. "NO" or a non-integer reply sets -1000 and
    ''' returns False. An integer reply is stored and True is returned. An exception returns False
    ''' and leaves nDaysLeft unchanged. A non-OK status falls through to the default False.
    ''' </summary>
    Shared Function GetSubscriptionDays(ByRef nDaysLeft As Integer, ByVal sActivationKey As String) As Boolean
        Try
            Dim objRequest As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(GetWebServerAddress() & "BrimevioWebStoreActivation/GetSubscriptionDays.aspx?key=" & sActivationKey)
            objRequest.Timeout = 5000
            Dim objResponse As System.Net.HttpWebResponse = objRequest.GetResponse

            If objResponse.StatusCode = System.Net.HttpStatusCode.OK Then

                Dim str As IO.Stream = objResponse.GetResponseStream
                Dim sRespond As String = New IO.StreamReader(str).ReadToEnd

                If sRespond = "NO" Then
                    nDaysLeft = -1000
                    Return False
                End If

                Dim nValue As Integer = 0
                If Integer.TryParse(sRespond, nValue) = True Then
                    nDaysLeft = nValue
                    Return True
                Else
                    nDaysLeft = -1000
                    Return False
                End If


            End If
        Catch ex As Exception

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decides whether the program is licensed. LicenseType 1 tries a single license file, 2 tries
    ''' a floating checkout, and any other value goes straight on. If neither succeeded, it falls
    ''' back to the trial license, showing the trial dialog the first time if ShowMessages is set.
    ''' It also updates bIsInTrialPeriod and the floating fields.
    ''' </summary>
    Public Function CheckLicence(ByVal ShowMessages As Boolean) As Boolean


        System.Windows.Forms.Application.DoEvents()

        Try

            'Determen if there is a floating lisence and check it in
            If FloatingLicense <> IntPtr.Zero Then
                Call Manager.CheckInFloatingLicense(FloatingLicense, "jigifloating", frmMain.GetApplicationVersion, "")
                FloatingLicense = IntPtr.Zero
            End If

            'Try to close Rlm handle and stop checking of the licence
            If FloatingLicenseHandle <> IntPtr.Zero Then
                Manager.CloseHandle(FloatingLicenseHandle)
                FloatingLicenseHandle = IntPtr.Zero
            End If

            Dim bOk As Boolean = False

            'Licences data
            Dim nDaysLeft As Integer = 0
            Dim sLicenseType As String = ""
            Dim sActivationKey As String = ""

           
            'Select license type
            Dim sPath As String = clsPaths.GetApplicationDataFolder
            Dim sFileLocation As String = sPath & SettingsFileName
            Dim oIniFile As New IniFile(sFileLocation)
            Dim nLicenseType As Integer
            ' Without the settings file the type is 0, which skips both branches and goes to the
            ' trial fallback.
            If System.IO.File.Exists(sFileLocation) = True Then
                nLicenseType = oIniFile.GetInteger("LICENSE", "LicenseType", 0)
            Else
                nLicenseType = 0
            End If


            'Single license

            If nLicenseType = 1 Then

                Dim sPermanentLicensePath As String = Manager.GetLicenseDataFolder(Manager.LicenseTypes.Single)

                Dim sDirInfo As New System.IO.DirectoryInfo(sPermanentLicensePath)
                ' The extra EndsWith filter matters because a three-letter pattern such as "*.lic"
                ' also matches longer extensions that start with "lic". If several files qualify,
                ' the last one listed is used.
                Dim arrFiles As System.IO.FileInfo() = sDirInfo.GetFiles("*.lic")

                ' An upper bound above -1 means at least one file was found.
                If arrFiles.GetUpperBound(0) > -1 Then

                    'Pick permanent license
                    Dim oLicensefile As System.IO.FileInfo = Nothing

                    For Each oFile As System.IO.FileInfo In arrFiles
                        If oFile.Name.ToLower.EndsWith(".lic") Then
                            oLicensefile = oFile
                        End If
                    Next

                    'If permanent was found
                    If oLicensefile Is Nothing = False Then

                        If Manager.CheckSingleLicense(oLicensefile.FullName, "brimevio", GetApplicationVersion, nDaysLeft, sLicenseType, sActivationKey, "") Then
                            bOk = True
                            bIsInTrialPeriod = False


                        End If

                    End If
                End If

            ElseIf nLicenseType = 2 Then
                'Floating and web licences are allways permanent

                'Get licence serverdata
                Dim sLicenseServerName As String = oIniFile.GetString("LICENSE", "LicenseServerName", "localhost")
                ' The defaults give "5053@localhost" when the server keys are absent.
                Dim sLicenseServerPort As String = oIniFile.GetString("LICENSE", "LicenseServerPort", "5053")

                'Start checking and validating that license still excists

                'Open RLM handle
                Dim oRlmHandle As IntPtr = Manager.GetRlmHandle(sLicenseServerPort & "@" & sLicenseServerName, ".")
                Dim sLicenseID As String = ""

                Dim oCheckedOutLicense As IntPtr = Manager.CheckOutFloatingLicense(oRlmHandle, "jigifloating", GetApplicationVersion, nDaysLeft, sLicenseType, sActivationKey, sLicenseID)

                ' A zero pointer means the checkout failed. In that case both shared fields are
                ' cleared so FormClosing does not try to check anything in.
                If oCheckedOutLicense <> IntPtr.Zero Then
                    bOk = True
                    bIsInTrialPeriod = False

                    frmMain.FloatingLicenseHandle = oRlmHandle
                    frmMain.FloatingLicense = oCheckedOutLicense
                Else
                    If ShowMessages Then

                        Dim oMessageForm As New MessageForm
                        Me.AddOwnedForm(oMessageForm)
                        oMessageForm.Message = oLanguage.GiveLine(997)
                        oMessageForm.Show()

                    End If

                    FloatingLicenseHandle = IntPtr.Zero
                    FloatingLicense = IntPtr.Zero

                End If

                oCheckedOutLicense = Nothing
                oRlmHandle = Nothing

            End If

            oIniFile = Nothing

            ' The file name is appended directly, so the trial folder string must end with a
            ' separator.
            Dim TrialLicensePath As String = Manager.GetLicenseDataFolder(Manager.LicenseTypes.Trial_license)
            TrialLicensePath = TrialLicensePath & "jigitrial.lic"
            If bOk = False Then

                'Try to find lisences that were operational

                If Not CheckIfRegistrated() Then
                    ' First time ok
                    bIsLicenseExpiresSignOpen = True
                    If ShowMessages Then
                        oSplashScreen.CloseSplash()
                        Dim oTrial As New frmTrialLicense
                        oTrial.MainForm = Me
                        oTrial.oLanguage = oLanguage
                        Me.AddOwnedForm(oTrial)
                        oTrial.ShowDialog()
                    End If

                    'Then Check default lisence file to evaluate the rest of lisences that have been used before
                    If Manager.CheckSingleLicense(TrialLicensePath, "brimevio", GetApplicationVersion, nDaysLeft, sLicenseType, sActivationKey, "") = True Then
                        bOk = True
                        bIsInTrialPeriod = True

                    End If

                Else
                    'Try to find lisences that were operational
                    If Manager.CheckSingleLicense(TrialLicensePath, "brimevio", GetApplicationVersion, nDaysLeft, sLicenseType, sActivationKey, "") = True Then
                        bOk = True
                        bIsInTrialPeriod = True


                        'Check status of purchase and suggest it maybe
                        Dim arrParameters(2) As Object

                        arrParameters(0) = nDaysLeft
                        arrParameters(1) = sLicenseType
                        arrParameters(2) = sActivationKey

                        'Trial version info
                        oCheckLicensePurchaseThread = New Thread(AddressOf CheckAndShowLicensePurchaseMessage)
                        oCheckLicensePurchaseThread.SetApartmentState(ApartmentState.STA)
                        oCheckLicensePurchaseThread.Start(arrParameters)


                    End If
                End If

            End If

            ' Any exception skips this return, and the function gives back the default False,
            ' which leaves the program unlicensed.
            Return bOk
        Catch ex As Exception

        End Try
    End Function

    'Address of the web server: [SETTINGS] ActivationDomain in settings.txt, else the default one
    Shared Function GetWebServerAddress() As String
        Dim sAddress As String = New IniFile(clsPaths.GetApplicationDataFolder & SettingsFileName).GetString("SETTINGS", "ActivationDomain", "")
        If sAddress = "" Then sAddress = "http://203.0.113.10/"
        If sAddress.ToLower.StartsWith("http://") = False Then sAddress = "http://" & sAddress
        If sAddress.EndsWith("/") = False Then sAddress &= "/"
        Return sAddress
    End Function

    'Return application version as a string
    Shared Function GetApplicationVersion() As String
        Return My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
    End Function

    'Check if program has been registered before
    Private Shared Function CheckIfRegistrated() As Boolean

        'Determine trial file paths
        Dim sVersionString As String = My.Application.Info.Version.Major.ToString
        ' Uses a settings file inside a per-major-version subfolder, separate from the main
        ' settings file. Only Registered = 1 counts as registered. A missing key or any other
        ' value gives False.
        Dim sFileLocation As String = clsPaths.GetApplicationDataFolder & sVersionString

        'Check user data Dir
        If System.IO.Directory.Exists(sFileLocation) = False Then System.IO.Directory.CreateDirectory(sFileLocation)
        Dim oIniFile As New IniFile(sFileLocation & "\settings.txt")

        Dim nRegistrated As Integer = oIniFile.GetInteger("LICENSE", "Registered", 0)
        If nRegistrated = 1 Then Return True
        Return False
    End Function

#End Region

#Region "Multi document support"

    ' Close document in tab
    Public Sub CloseModule(ByVal oControl As Object)
        ' Finds the tab whose first control is oControl by reference identity, counting from the
        ' news tab at index 0.
        Dim nTabNumber As Integer

        Dim bClose As Boolean = False

        Dim nTabIndex As Integer = 0
        For Each tabpage As TabPage In TabControl_Documents.TabPages
            If Object.ReferenceEquals(tabpage.Controls.Item(0), oControl) Then
                Exit For
            End If
            nTabIndex += 1
        Next


        'Find out the current tab
        nTabNumber = nTabIndex

        'Expect Save
        If TypeOf TabControl_Documents.TabPages.Item(nTabNumber).Controls.Item(0) Is StaticsUI Then
            Dim oSender As StaticsUI = CType(TabControl_Documents.TabPages.Item(nTabNumber).Controls.Item(0), StaticsUI)

            Dim oCloseConfirmation As New MessageForm
            oCloseConfirmation.Message = oLanguage.GiveLine(1189)
            Me.AddOwnedForm(oCloseConfirmation)
            If oCloseConfirmation.ShowDialog = Windows.Forms.DialogResult.OK Then
                bClose = True
            End If

            'Close linked dialogues
            If bClose Then oSender.CloseDialogs()
        ElseIf TypeOf TabControl_Documents.TabPages.Item(nTabNumber).Controls.Item(0) Is DesignModule Then
            Dim oSender As DesignModule = CType(TabControl_Documents.TabPages.Item(nTabNumber).Controls.Item(0), DesignModule)

            Dim oCloseConfirmation As New MessageForm
            oCloseConfirmation.Message = oLanguage.GiveLine(1189)
            Me.AddOwnedForm(oCloseConfirmation)
            If oCloseConfirmation.ShowDialog = Windows.Forms.DialogResult.OK Then
                bClose = True
            End If

            'Close linked dialogues
            If bClose Then oSender.CloseDialogs()
        End If

        ' The preceding tab is selected before removal, so the selection always lands on a tab
        ' that exists. For a document at index 1 that is the news tab.
        If bClose Then

            'Remove tab, once the tab before it (at least News) is selected
            TabControl_Documents.SelectedIndex = nTabNumber - 1
            TabControl_Documents.TabPages.RemoveAt(nTabNumber)
        End If

        'Show Mainmenu if last tab is closed
        If TabControl_Documents.TabCount = 1 Then
            ShowMainMenu()
        End If

    End Sub


    ' initialize statics
    Public Function CreateNewStatics(ByVal Name As String) As StaticsUI

        ' Each statics module gets its own DesignCode, copied from the global settings. Later
        ' global changes reach it only through UpdateCodeData. The delegates let the module show
        ' the main menu and ask to be closed.
        Dim oUI As New StaticsUI
        oUI.oLanguage = oLanguage
        oUI.oMainForm = Me
        Dim oCode As New DesignCode
        oCode.oLanguage = oLanguage
        oCode.UseWeakSprings = oDesignCode.UseWeakSprings
        oCode.GeometryTolerance = oDesignCode.GeometryTolerance
        oCode.NationalAnnex = oDesignCode.NationalAnnex
        oCode.ReliabilityClass = oDesignCode.ReliabilityClass
        oCode.SetDefaultGammaFactors()
        oCode.RefreshCases()
        oUI.DesignCode = oCode

        oUI.ShowMainMenu = AddressOf ShowMainMenu
        oUI.CloseModule = AddressOf CloseModule

        Dim oTab As New TabPage(Name)
        ' Selecting the new tab raises SelectedIndexChanged, so TabChangedInMainForm closes
        ' dialogs in every open module.
        TabControl_Documents.TabPages.Add(oTab)
        oTab.Controls.Add(oUI)
        oUI.Dock = DockStyle.Fill
        oUI.License = bLicense

        If TestAcess = True Then oUI.License = True

        oTab.ImageKey = "Static3D16.png"
        TabControl_Documents.SelectedTab = oTab
        Return oUI
    End Function

    'New Trussjoint design tab
    Public Function CreateNewTrussJoint(ByVal Name As String) As DesignModule
        ' Built like a statics module, with these differences: RefreshLoadCombinations is used
        ' instead of RefreshCases, LoadCombinations starts False, and file loading and saving go
        ' through the attached TrussJointDesignForm in DesignUI.
        Dim oUI As New DesignModule


        oUI.oLanguage = oLanguage
        oUI.oMainform = Me
        Dim oCode As New DesignCode
        oCode.oLanguage = oLanguage
        oCode.UseWeakSprings = oDesignCode.UseWeakSprings
        oCode.GeometryTolerance = oDesignCode.GeometryTolerance


        oCode.NationalAnnex = oDesignCode.NationalAnnex
        oCode.ReliabilityClass = oDesignCode.ReliabilityClass
        oCode.SetDefaultGammaFactors()
        oCode.RefreshLoadCombinations()
        oUI.DesignCode = oCode

        oUI.LoadCombinations = False

        oUI.ShowMainMenu = AddressOf ShowMainMenu
        oUI.CloseModule = AddressOf CloseModule


        'Add tab
        Dim oTab As New TabPage(Name)
        Dim oDesignUI As New TrussJointDesignForm
        oUI.DesignUI = oDesignUI

        TabControl_Documents.TabPages.Add(oTab)
        oTab.Controls.Add(oUI)
        oUI.Dock = DockStyle.Fill
        oUI.License = bLicense

        If TestAcess = True Then oUI.License = True


        oTab.ImageKey = "TrussJoint16.png"
        TabControl_Documents.SelectedTab = oTab

        Return oUI
    End Function
#End Region

#Region "Main menu"

    Public Sub ShowMainMenu()
        oMainMenu.Show()
    End Sub
    Public Sub HideMainMenu()
        oMainMenu.Hide()
    End Sub

    'Show About and update menu licencing information
    Public Sub ShowAbout()


        ' After the dialog closes, the license is checked again with messages off, and the result
        ' is pushed to the main menu and every open module.
        Dim oAboutform As New frmAbout
        oAboutform.MainForm = Me
        Me.AddOwnedForm(oAboutform)
        oAboutform.oLanguage = oLanguage
        HideMainMenu()
        oAboutform.ShowDialog()
        oAboutform = Nothing

        'Check licence
        bLicense = CheckLicence(False)

        'Update infu to all modules if necessery
        UpdateLicenseTomodules()

        'If there are no modules open then activate mainmenu
        If TabControl_Documents.TabCount = 1 Then ShowMainMenu()

    End Sub


    ''' <summary>
    ''' Only statics and truss joint tabs get the flag. The news tab has no license property here.
    ''' </summary>
    Public Sub UpdateLicenseTomodules()
        'Language buttons status are set here
        oMainMenu.UpdateLanguage()
        'And update the license to all open tabs
        For Each tabpage As TabPage In TabControl_Documents.TabPages
            If TypeOf (tabpage.Controls.Item(0)) Is StaticsUI Then
                CType(tabpage.Controls.Item(0), StaticsUI).License = bLicense
            End If

            If TypeOf (tabpage.Controls.Item(0)) Is DesignModule Then
                CType(tabpage.Controls.Item(0), DesignModule).License = bLicense
            End If


        Next

    End Sub


    Private Sub OpenFile(ByVal szFilename As String)


        'Read file
        Using oStreamReader As New IO.StreamReader(szFilename)

            'Search for document type info 
            Dim sLine As String = ""
            Do
                ' Lowercasing and trimming make the tag and type match regardless of case or
                ' indentation.
                sLine = oStreamReader.ReadLine.ToLower.Trim
            Loop Until sLine.StartsWith("<document")

            'Take information about the document

            'Cleaning
            sLine = sLine.Replace("<document", "")
            sLine = sLine.Replace(">", "")

            'Start opening

            If sLine.Contains("type=") Then
                Dim nStartIndex As Integer = sLine.IndexOf("type=")
                Dim nStartChar As Integer = 0
                Dim nCharCount As Integer = 0
                For nIndex2 As Integer = nStartIndex To sLine.Length - 1
                    Dim sMark As String = sLine.Substring(nIndex2, 1)
                    Dim sValue As String = ""

                    If sMark = Chr(34) Then
                        nCharCount += 1

                        '34 = "
                        If nCharCount = 1 Then
                            nStartChar = nIndex2
                        ElseIf nCharCount = 2 Then
                            'We have reached the second " and can get the value
                            sValue = sLine.Substring(nStartChar + 1, nIndex2 - nStartChar - 1)

                            'Open the correct module depending on the type of the file
                            If sValue = "statics" Then


                                'Determine the tab name from the file name
                                Dim sFileName As String = szFilename.Substring(szFilename.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
                                'Create new tab
                                Dim oStaticsModule As StaticsUI = CreateNewStatics(sFileName)
                                oStaticsModule.OpenFile(szFilename)

                            ElseIf sValue = "trussjoint" Then

                                'Determine the tab name from the file name
                                Dim sFileName As String = szFilename.Substring(szFilename.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
                                'Create new tab
                                Dim oDesignModule As DesignModule = CreateNewTrussJoint(sFileName)
                                'File load
                                oDesignModule.DesignUI.OpenFile(szFilename)

                            End If
                        End If
                    End If
                Next


            End If
        End Using
    End Sub

    'Open new file
    Public Sub OpenButtonClick()
        ' The menu stays hidden if a file is opened. A cancelled dialog leaves FileName empty, and
        ' the menu is shown again.
        oMainMenu.Hide()

        'Open file explorer menu

        Dim OpenFileDialog As New OpenFileDialog
        OpenFileDialog.Filter = "Brimevio document files|*.brimevio"
        OpenFileDialog.ShowDialog()
        If OpenFileDialog.FileName <> "" Then

            'Get file info
            Dim sFileName As String = OpenFileDialog.FileName

            OpenFile(sFileName)
        Else
            'Mainmenu is shown if the open file was closed
            ShowMainMenu()
        End If

        OpenFileDialog = Nothing
    End Sub

    'Save document
    Public Sub SaveButtonClick()

        'return if the are no tabs
        If TabControl_Documents.TabPages.Count = 1 Then Exit Sub

        oMainMenu.Hide()
        Save()
    End Sub

    'Save document as new
    Public Sub SaveAsButtonClick()
        'return if the are no tabs
        If TabControl_Documents.TabPages.Count = 1 Then Exit Sub

        oMainMenu.Hide()
        SaveAs()

    End Sub

    'Save active document
    Private Sub Save()
        ' Works on the selected tab. If that is the news tab, neither type matches and nothing is
        ' saved. A document that has never been saved has an empty Filename and goes to SaveAs.
        Dim nTabIndex As Integer
        nTabIndex = TabControl_Documents.SelectedIndex
        Dim oTab As TabPage = TabControl_Documents.TabPages.Item(nTabIndex)

        If TypeOf oTab.Controls.Item(0) Is StaticsUI Then
            Dim oStatics As StaticsUI = CType(oTab.Controls.Item(0), StaticsUI)
            If oStatics.Filename = "" Then
                SaveAs()
            Else
                oStatics.SaveFile()
            End If
        End If

        If TypeOf oTab.Controls.Item(0) Is DesignModule Then
            Dim oDesign As DesignModule = CType(oTab.Controls.Item(0), DesignModule)
            If oDesign.DesignUI.Filename = "" Then
                SaveAs()
            Else
                oDesign.DesignUI.SaveFile()
            End If
        End If

    End Sub

    'Save active document as new
    Private Sub SaveAs()

        ' An empty FileName after the dialog means it was cancelled. Otherwise the document is
        ' saved through late-bound calls, and the tab is renamed to the bare file name.
        Dim oSaveDialog As New SaveFileDialog
        oSaveDialog.Filter = "Brimevio document files|*.brimevio"
        oSaveDialog.ShowDialog()

        If oSaveDialog.FileName <> "" Then
            Dim oTab As TabPage = TabControl_Documents.SelectedTab
            Dim oDocument As Object = oTab.Controls.Item(0)
            If TypeOf oDocument Is StaticsUI Then
                oDocument.SaveFile(oSaveDialog.FileName)
            End If

            If TypeOf oDocument Is DesignModule Then
                oDocument.DesignUI.SaveFile(oSaveDialog.FileName)
            End If

            Dim sFilename As String = oSaveDialog.FileName
            oTab.Text = sFilename.Substring(sFilename.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)

        End If
    End Sub

    'Returns information if the server can be connected
    Shared Function ConnectionAvailable(ByVal strServer As String) As Boolean
        ' Any exception, whether from a bad address, a timeout after 8 s or a failed request,
        ' returns False. The response is closed on both status paths. Because UpdateNews calls
        ' this on the UI thread, the form can wait up to 8 s.
        Try
            Dim objRequest As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(strServer)
            objRequest.Timeout = 8000
            Dim objResponse As System.Net.HttpWebResponse = objRequest.GetResponse

            If objResponse.StatusCode = System.Net.HttpStatusCode.OK Then
                objResponse.Close()
                Return True
            Else
                objResponse.Close()
                Return False
            End If

        Catch ex As Exception

            Return False
        End Try
    End Function
#End Region

#Region "News tab"
    ''' <summary>
    ''' A single browser instance, placed inside the news control's browser panel by CreateNewsTab
    ''' and pointed at a new page by UpdateNews.
    ''' </summary>
    Private WithEvents oNewsWebBrowser As New WebBrowser

    'Browser toolbar
    Private toolStrip1 As ToolStrip
    Private WithEvents backButton As ToolStripButton
    Private WithEvents forwardButton As ToolStripButton
    Private WithEvents stopButton As ToolStripButton
    Private WithEvents refreshButton As ToolStripButton
    Private WithEvents homeButton As ToolStripButton

    'Create news tab
    Public Sub CreateNewsTab()

        'Create new tab
        Dim oNews As New NewsControl
        oNews.oLanguage = oLanguage
        oNews.oMainform = Me


        oNews.ShowMainMenu = AddressOf ShowMainMenu
        oNews.CloseModule = AddressOf CloseModule

        Dim oNewsTab As New TabPage
        ' Named "News", with the localized title that UpdateLanguage also sets when the language
        ' changes.
        oNewsTab.Name = "News"
        oNewsTab.Text = oLanguage.GiveLine(992)
        oNewsTab.ImageKey = "Brimevio_logo-16.png"

        'Add tab
        oNews.Dock = DockStyle.Fill
       
        oNewsTab.Controls.Add(oNews)
        TabControl_Documents.TabPages.Add(oNewsTab)
        oNews.PanelBrowser.Controls.Add(oNewsWebBrowser)
        oNewsWebBrowser.Dock = DockStyle.Fill
        oNewsWebBrowser.ScriptErrorsSuppressed = True


        'Update news tab
        TabControl_Documents.SelectedTab = oNewsTab
        ' The news tab is selected before loading, so it is the visible tab during startup.
        UpdateNews()
    End Sub

    'Update news tab with new news
    Public Sub UpdateNews()
        Dim sStartpagePath As String = ""
        ' Swedish uses the English page. If LanguageUI matches none of the three cases, the path
        ' stays empty, ConnectionAvailable returns False, and the local page is used.
        Select Case oLanguage.LanguageUI

            Case LanguageDataBase.LanguageSelectionUI.English 
                sStartpagePath = GetWebServerAddress() & "NewsEng.html"
            Case LanguageDataBase.LanguageSelectionUI.Finnish 
                sStartpagePath = GetWebServerAddress() & "NewsFin.html"
            Case LanguageDataBase.LanguageSelectionUI.Swedish 
                sStartpagePath = GetWebServerAddress() & "NewsEng.html"
        End Select

        If ConnectionAvailable(sStartpagePath) Then
            oNewsWebBrowser.Url = New Uri(sStartpagePath)
        Else
            ' Offline fallback: Startpage.html in the application's startup folder.
            oNewsWebBrowser.Url = New Uri(IO.Path.Combine(Application.StartupPath, "Startpage.html"))
        End If

    End Sub
#End Region

#Region "Tab changing "
    'This function is called tab is changed
    Private Sub TabChangedInMainForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl_Documents.SelectedIndexChanged
        'Close dialog in all tabs
        For Each tabpage As Object In TabControl_Documents.TabPages
            ' Late-bound access through Object. Dialogs are closed in every document tab, not only
            ' the one just left.
            If TypeOf (tabpage.controls(0)) Is StaticsUI Then
                CType(tabpage.controls(0), StaticsUI).CloseDialogs()
            ElseIf TypeOf (tabpage.controls(0)) Is DesignModule Then
                CType(tabpage.controls(0), DesignModule).CloseDialogs()
            End If
        Next
    End Sub
#End Region

   
End Class
