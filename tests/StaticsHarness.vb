Imports System.Reflection
Imports GalneZa
Imports JalmeTra
Imports ZenneVan

' Shared by the test classes: the statics tab as frmMain builds it, and
' reflection helpers to reach the program's private fields, buttons and dialogs.
Friend Module StaticsHarness
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function Language() As LanguageDataBase
        Dim oLanguage As New LanguageDataBase(LanguageDataBase.Report.Report_english)
        oLanguage.InitializeArray()
        Return oLanguage
    End Function

    ' The statics tab as frmMain.CreateNewStatics builds it (licence granted), shown in a host window.
    Public Function NewStatics() As StaticsUI
        ' frmMain's start-up copies the empty user section libraries into the user's folder.
        For Each sFile In {"UserSteelSections.txt", "UserTimberSections.txt", "UserConcreteSections.txt"}
            Dim sTarget = BrimevioFileIO.clsPaths.GetUserRoamingApplicationDataFolder() & sFile
            If Not IO.File.Exists(sTarget) Then IO.File.Copy(BrimevioFileIO.clsPaths.GetResourcesPath() & sFile, sTarget)
        Next
        Dim oHost As New Form With {.Width = 1200, .Height = 800}
        Dim oUI As New StaticsUI
        oUI.oLanguage = Language()
        oUI.oMainForm = oHost
        Dim oCode As New DesignCode
        oCode.oLanguage = oUI.oLanguage
        oCode.SetDefaultGammaFactors()
        oCode.RefreshCases()
        oUI.DesignCode = oCode
        Dim oTabs As New TabControl With {.Dock = DockStyle.Fill}
        oHost.Controls.Add(oTabs)
        Dim oTab As New TabPage("Statics")
        oTabs.TabPages.Add(oTab)
        oTab.Controls.Add(oUI)
        oUI.Dock = DockStyle.Fill
        oUI.License = True
        oHost.Show()
        Application.DoEvents()
        Return oUI
    End Function

    Public Function Member(ByVal o As Object, ByVal sName As String) As Object
        Dim p = o.GetType().GetProperty(sName, Flags)
        If p IsNot Nothing Then Return p.GetValue(o)
        Return o.GetType().GetField(sName, Flags).GetValue(o)
    End Function

    Public Sub Click(ByVal o As Object, ByVal sName As String)
        Dim oItem = Member(o, sName)
        If TypeOf oItem Is ToolStripItem Then CType(oItem, ToolStripItem).PerformClick() Else CType(oItem, Button).PerformClick()
        Application.DoEvents()
    End Sub

    Public Function Dialog(ByVal oUI As StaticsUI, ByVal sField As String) As Form
        Dim oForm As Form = Member(oUI, sField)
        oForm.Show()
        Application.DoEvents()
        Return oForm
    End Function

    ' Opens the truss joint dialog with list entry 2 (the second member) picked as chord, entry 0
    ' (none) as both diagonals and entry 1 (the first member) as vertical.
    Public Function TrussJointDialog(ByVal oUI As StaticsUI) As Form
        Dim oAddJoint = Dialog(oUI, "ofrmAddTrussJoint")
        CType(Member(oAddJoint, "ComboBoxchord"), ComboBox).SelectedIndex = 2
        CType(Member(oAddJoint, "ComboBoxDiagonal1"), ComboBox).SelectedIndex = 0
        CType(Member(oAddJoint, "ComboBoxDiagonal2"), ComboBox).SelectedIndex = 0
        CType(Member(oAddJoint, "ComboBoxVertical3"), ComboBox).SelectedIndex = 1
        Return oAddJoint
    End Function

    ' For a modal window: runs oAction on the first open form of type T once it is up. The caller disposes the timer.
    Public Function WhenShown(Of T As Form)(ByVal oAction As Action(Of T)) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    Dim oForm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                    If oForm Is Nothing Then Return
                                    oTimer.Stop()
                                    oAction(oForm)
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    ' Runs oAction, closing as a user would each message box it opens (only those captioned sCaption
    ' when given), and returns how many there were.
    Public Function MessageBoxesDuring(ByVal oAction As Action, Optional ByVal sCaption As String = Nothing) As Integer
        Dim nBoxes As Integer = 0
        Dim oTimer As New Timer With {.Interval = 10}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso (sCaption Is Nothing OrElse f.Text = sCaption)).ToList()
                                        nBoxes += 1
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Try
            oAction()
        Finally
            oTimer.Dispose()
        End Try
        Return nBoxes
    End Function

    ' Answers the pending snap requests as clicks in the 3D view do, then runs the callback.
    Public Sub Snap(ByVal oUI As StaticsUI, ByVal ParamArray aPicks() As Object)
        With oUI.oGDIView
            For Each oPick In aPicks
                Dim oRequest = .SnapRequests(0)
                If TypeOf oPick Is clsPoint3D Then oRequest.SelectedPoint = oPick Else oRequest.SelectedObject = oPick
                .FinishedSnapRequests.Add(oRequest)
                .SnapRequests.Remove(oRequest)
            Next
            .IsSelectionModeActive = False
            .SnapFinishedFunction()
        End With
        Application.DoEvents()
    End Sub

    ' The line of a member in the 3D view, as a click on it picks it.
    Public Function MemberLine(ByVal oUI As StaticsUI, ByVal oUIMember As clsUIMember) As clsMemberLine
        For Each oElement In oUI.oModel.Elements
            If TypeOf oElement Is clsBeam AndAlso CType(oElement, clsBeam).Id = oUIMember.Id Then
                Dim oBeam As clsBeam = oElement
                Return New clsMemberLine(New List(Of clsPoint3D) From {oBeam.StartPoint, oBeam.EndPoint}) With {.ModelElementReference = oBeam}
            End If
        Next
        Return Nothing
    End Function

    ' Adds a steel section with the section dialog (its text boxes given as name, value pairs), runs
    ' the check and puts the user's steel section file back as it was.
    Public Sub WithUserSteelSection(ByVal nSubType As frmAddSection.AvailableSectionSubTypesSteel, ByVal sName As String, ByVal oCheck As Action, ByVal ParamArray aBoxes() As String)
        Dim sFile As String = BrimevioFileIO.clsPaths.GetUserRoamingApplicationDataFolder() & "UserSteelSections.txt"
        If Not IO.File.Exists(sFile) Then IO.File.Copy(BrimevioFileIO.clsPaths.GetResourcesPath() & "UserSteelSections.txt", sFile)
        Dim aKept As Byte() = IO.File.ReadAllBytes(sFile)
        Try
            Using oForm As New frmAddSection With {.SectionType = frmSectionDatabase.MaterialTypes.Steel, .oLanguage = Language()}
                oForm.Show()
                CType(Member(oForm, "ComboBox_SubType"), ComboBox).SelectedIndex = nSubType
                CType(Member(oForm, "TextBox_SectionName"), TextBox).Text = sName
                For i As Integer = 0 To aBoxes.Length - 2 Step 2
                    CType(Member(oForm, aBoxes(i)), TextBox).Text = aBoxes(i + 1)
                Next
                Click(oForm, "btnOK")
            End Using
            oCheck()
        Finally
            IO.File.WriteAllBytes(sFile, aKept)
        End Try
    End Sub
End Module
