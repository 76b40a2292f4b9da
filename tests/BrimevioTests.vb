Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Brimevio
Imports BrimevioFileIO
Imports BrimevioLicense
Imports GalneZa

''' <summary>
''' Each test starts with WriteSettings, so settings.txt holds only what that test passes in. The
''' main window is then driven through its own members, with reflection for private ones, and
''' licences come from the Manager class in BrimevioLicense, which always refuses.
''' </summary>
Public Class BrimevioTests

    ' settings.txt of the program; its web calls go to a closed port of this machine
    Private Shared Function WriteSettings(ParamArray aLines() As String) As String
        Dim sFile As String = clsPaths.GetApplicationDataFolder() & frmMain.SettingsFileName
        ' WriteAllLines replaces the whole file, so no test inherits another's settings. Any lines
        ' passed in, such as a [LICENSE] section, come after ActivationDomain.
        File.WriteAllLines(sFile, {"[SETTINGS]", "ActivationDomain=http://127.0.0.1:9/"}.Concat(aLines))
        Return sFile
    End Function

    ' The main window shown without its start (frmMain_Load: splash, waits, the test runner's command line),
    ' joined to its language, main menu and News tab (tab 0) as that start does
    Private Shared Function NewMain() As frmMain
        Dim f As New frmMain
        ' frmMain_Load is found by name as a private instance method. If it is renamed, GetMethod
        ' returns Nothing and CreateDelegate throws. The handler must be removed before Show, or
        ' Show would run the full start.
        Dim oLoad As MethodInfo = GetType(frmMain).GetMethod("frmMain_Load", BindingFlags.NonPublic Or BindingFlags.Instance)
        RemoveHandler f.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), f, oLoad), EventHandler)
        ' The language array is filled before Show and CreateNewsTab, and later assertions read
        ' text from it.
        f.oLanguage.InitializeArray()
        MainMenu(f).oMainForm = f
        f.Show()
        f.CreateNewsTab()
        Return f
    End Function

    Private Shared Function MainMenu(f As frmMain) As frmMainMenu
        ' oMainMenu is a private field, so the main menu can only be reached by reading it through
        ' reflection.
        Return CType(GetType(frmMain).GetField("oMainMenu", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), frmMainMenu)
    End Function

    Private Shared Sub CallPrivate(f As frmMain, sName As String, ParamArray aArgs() As Object)
        ' Invoke wraps anything the private method throws in a TargetInvocationException.
        GetType(frmMain).GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, aArgs)
    End Sub

    <Fact>
    Public Sub CheckLicence_GrantsNoLicenceWhateverLicenceFilesAndSettingsExist()
        ' Licence files and Registered=1 are written for both single and trial, so the refusal
        ' cannot be put down to a missing file. The version folder is the part of the version
        ' before the first dot, so "3.2.1" gives "3".
        For Each eType In {Manager.LicenseTypes.Single, Manager.LicenseTypes.Trial}
            Directory.CreateDirectory(Manager.GetLicenseDataFolder(eType))
        Next
        File.WriteAllText(Manager.GetLicenseDataFolder(Manager.LicenseTypes.Single) & "brimevio.lic", "LICENSE brimevio permanent hostid=ANY")
        File.WriteAllText(Manager.GetLicenseDataFolder(Manager.LicenseTypes.Trial) & "jigitrial.lic", "LICENSE brimevio permanent hostid=ANY")
        Dim sVersionFolder As String = clsPaths.GetApplicationDataFolder() & frmMain.GetApplicationVersion().Split("."c)(0)
        Directory.CreateDirectory(sVersionFolder)
        Call New IniFile(sVersionFolder & "\settings.txt").WriteInteger("LICENSE", "Registered", 1)

        Dim f As frmMain = NewMain()
        ' bLicense starts True, so each loop assertion shows that CheckLicence itself turned it
        ' False.
        f.bLicense = True
        Dim oUI As StaticsUI = f.CreateNewStatics("Statics")
        ' nType 0 to 2 covers the trial, single and floating values of LicenseTypes. The server
        ' name and port give the floating branch a server to ask.
        For nType As Integer = 0 To 2
            WriteSettings("[LICENSE]", "LicenseType=" & nType, "LicenseServerName=localhost", "LicenseServerPort=5053")
            f.bLicense = f.CheckLicence(False)
            Assert.False(f.bLicense)
            Assert.False(f.bIsInTrialPeriod)
            ' GetRlmHandle and CheckOutFloatingLicense both return IntPtr.Zero, so no floating
            ' handle can be stored.
            Assert.Equal(IntPtr.Zero, frmMain.FloatingLicense)
        Next
        f.UpdateLicenseTomodules()
        Assert.Equal(f.oLanguage.GiveLine(963), MainMenu(f).LabelLicense.Text)
        Assert.False(oUI.License)
    End Sub

    <Fact>
    Public Sub Preferences_LanguageAndAnnexReachOpenStaticsAndAreSavedAtClose()
        Dim sFile As String = WriteSettings()
        Dim f As frmMain = NewMain()
        Dim oUI As StaticsUI = f.CreateNewStatics("Statics")
        ' The dialog is disposed at End Using. The assertions below show that the choices had
        ' already reached the open Statics tab by then.
        Using oPreferences As New frmPreferences With {.oMainForm = f}
            oPreferences.Show()
            oPreferences.ComboBox_UILanguage.SelectedIndex = JalmeTra.LanguageDataBase.LanguageSelectionUI.Swedish
            oPreferences.ComboBoxNationalAnnex.SelectedIndex = JalmeTra.DesignCode.NationalAnnexes.Finland
        End Using
        Assert.Equal("Egenskaper", CType(oUI.Controls.Find("TabControl_Element", True)(0), TabControl).TabPages(0).Text)
        Assert.Equal(JalmeTra.DesignCode.NationalAnnexes.Finland, oUI.DesignCode.NationalAnnex)

        f.Close()
        Dim oIni As New IniFile(sFile)
        ' The integers checked are the stored forms of the two selected entries. They are written
        ' when the main window closes.
        Assert.Equal(2, oIni.GetInteger("LANGUAGE", "UILanguage", -1))
        Assert.Equal(1, oIni.GetInteger("DESIGNCODE", "Annex", -1))
    End Sub

    <Fact>
    Public Sub Preferences_AnnexGivesOpenTabsTheFactorsOfANewTab()
        WriteSettings()
        Dim f As frmMain = NewMain()
        Dim oUI As StaticsUI = f.CreateNewStatics("Statics")
        Dim oJoint As DesignModule = f.CreateNewTrussJoint("Joint")
        Using oPreferences As New frmPreferences With {.oMainForm = f}
            oPreferences.Show()
            oPreferences.ComboBoxNationalAnnex.SelectedIndex = JalmeTra.DesignCode.NationalAnnexes.Finland
        End Using
        ' A tab created after the annex change serves as the reference. Tabs that were already
        ' open must carry the same factors.
        Dim oNew As JalmeTra.DesignCode = f.CreateNewStatics("New").DesignCode
        For Each oCode In {oUI.DesignCode, oJoint.DesignCode}
            ' Arrays are compared element by element, so both factors must match in order.
            Assert.Equal({oNew.TimberGammaMSolid, oNew.GeoGammaRv}, {oCode.TimberGammaMSolid, oCode.GeoGammaRv})
        Next
    End Sub

    <Fact>
    Public Sub About_ShowsTheLicenceAgreementWithTheCopyrightLine()
        WriteSettings()
        Using oAbout As New frmAbout With {.MainForm = NewMain(), .oLanguage = Language()}
            oAbout.Show()
            Assert.Contains(GetType(frmMain).Assembly.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright, oAbout.RichTextBox_Licence.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OpenFile_OpensSavedStaticsAndTrussJointFilesInTheirModules()
        WriteSettings()
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sFolder)
        Dim sStatics As String = Path.Combine(sFolder, "frame.brimevio"), sJoint As String = Path.Combine(sFolder, "joint.brimevio")
        Dim f As frmMain = NewMain()
        f.CreateNewStatics("a").SaveFile(sStatics)
        f.CreateNewTrussJoint("b").DesignUI.SaveFile(sJoint)

        Dim g As frmMain = NewMain()
        ' Tab 0 is News, so the two opened files become tabs 1 and 2, and the count is 3.
        CallPrivate(g, "OpenFile", sStatics)
        CallPrivate(g, "OpenFile", sJoint)
        Assert.Equal(3, g.TabControl_Documents.TabCount)
        Assert.Equal("frame.brimevio", g.TabControl_Documents.TabPages(1).Text)
        ' Each opened module sits as the first control on its tab page.
        Assert.Equal(sStatics, Assert.IsType(Of StaticsUI)(g.TabControl_Documents.TabPages(1).Controls(0)).Filename)
        Assert.Equal("joint.brimevio", g.TabControl_Documents.TabPages(2).Text)
        Assert.Equal(sJoint, Assert.IsType(Of DesignModule)(g.TabControl_Documents.TabPages(2).Controls(0)).DesignUI.Filename)
    End Sub

    <Fact>
    Public Sub CloseModule_AnsweredOk_RemovesTheSelectedTabAndShowsTheMainMenuWithOnlyNewsLeft()
        WriteSettings()
        Dim f As frmMain = NewMain()
        Dim oUI As StaticsUI = f.CreateNewStatics("Statics")
        Dim oJoint As DesignModule = f.CreateNewTrussJoint("Joint")
        For Each oModule As Control In {oJoint, oUI}
            ' Closing raises a MessageForm, which the callback answers by clicking btnAction. The
            ' Using block ends after each close.
            Using oTimer = WhenShown(Of JalmeTra.MessageForm)(Sub(oForm) Click(oForm, "btnAction"))
                Click(oModule, "ToolStripButtonClose")
            End Using
            Assert.DoesNotContain(f.TabControl_Documents.TabPages.Cast(Of TabPage), Function(p) p.Controls.Contains(oModule))
        Next
        ' After both modules are closed, only the News tab remains and the main menu is visible.
        Assert.Equal(1, f.TabControl_Documents.TabCount)
        Assert.True(MainMenu(f).Visible)
    End Sub

End Class
