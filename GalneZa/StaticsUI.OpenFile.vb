Imports JalmeTra
Imports PririTix
Imports ZenneVan

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

#Region "Declaration"

#End Region

#Region "Load"

    Private Sub StaticsUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GUID = System.Guid.NewGuid.ToString
        _sReportFolder = BrimevioFileIO.clsPaths.GetTempPath
        _sReportFolder = _sReportFolder & System.Guid.NewGuid.ToString
        If Not System.IO.Directory.Exists(_sReportFolder) Then
            System.IO.Directory.CreateDirectory(_sReportFolder)
        End If

        oMainForm.AddOwnedForm(ofrmView)
        oMainForm.AddOwnedForm(ofrmAddTrussJoint)
        oMainForm.AddOwnedForm(ofrmAddColumnFooting)
        oMainForm.AddOwnedForm(ofrmAddContinuousTrapezoidalLoad)
        oMainForm.AddOwnedForm(ofrmAddForceOnMember)
        oMainForm.AddOwnedForm(ofrmAddMember)
        oMainForm.AddOwnedForm(ofrmCopyMove)
        oMainForm.AddOwnedForm(ofrmAddSupport)

        oGDIView.oLanguage = oLanguage

        DesignCode.LoadList = Me.DataModel.LoadList

        Panel3DView.Controls.Add(oGDIView)
        oGDIView.Dock = DockStyle.Fill

        oGDIView.Shademode = View3D.eShademodes.RenderFill

        oGDIView.SelectFunction = AddressOf SelectObjectFromView
        oGDIView.DeleteFunction = AddressOf DeleteSelectedObjects
        oGDIView.ClearSelectionFunction = AddressOf RemoveSelectedObjects
        oGDIView.BeginMultiSelect = AddressOf HideTreeView
        oGDIView.EndMultiSelect = AddressOf ShowTreeView

        oEmpty.oLanguage = oLanguage

        clsUIMember.TreeViewObject = TreeView_ProjectExplorer

        oGDIView.Model = oModel

        Dim oNodeN0 As clsUINode = CreateNode(New clsPoint3D(0, 0, 0))
        oNodeN0.Name = "Origin"
        SaveUndoModel()
        UpdateModel(False)
        oGDIView.ViewerState = View3D.ViewerStates.ObjectSelect
        oGDIView.AlwaysAllowSelectObject = True
        oGDIView.Refresh()

        Create2DView(clsWorkPlane.BasePlanes.XY, 0, 1)

        TabPage_Properties.Controls.Add(oEmpty)
        oLDBConcrete.ReportType = LanguageDataBase.Report.Concrete
        oLDBSteel.ReportType = LanguageDataBase.Report.Steel
        oLDBTimber.ReportType = LanguageDataBase.Report.Timber
        oLDBFooting.ReportType = LanguageDataBase.Report.Footing
        oLDBStatics.ReportType = LanguageDataBase.Report.Statics
        oLDBSummary.ReportType = LanguageDataBase.Report.Summary

        UpdateLanguage()
    End Sub

#End Region

#Region "Open"

    Public Sub SelectObjectFromView(ByVal oObject As Object, Optional ByVal bMultiSelect As Boolean = False)
        If Not oObject Is Nothing Then
            Dim nID As Integer = DirectCast(oObject, clsGDIDrawObject).Id
            Dim oNode As TreeNode = Nothing
            Select Case True
                Case TypeOf oObject Is clsMemberLine
                    If Me.DataModel.Members.Count = 0 Then
                        ShowEmptyPropertiesTab()
                        Exit Sub
                    End If

                    oNode = Me.DataModel.getMemberWithId(nID).TreeNode
                Case TypeOf oObject Is clsDrawNode
                    If Me.DataModel.Nodes.Count = 0 Then
                        ShowEmptyPropertiesTab()
                        Exit Sub
                    End If
                    oNode = Me.DataModel.getNodeWithId(nID).TreeNode
                Case TypeOf oObject Is clsDrawSupport
                    If Me.DataModel.Supports.Count = 0 Then
                        ShowEmptyPropertiesTab()
                        Exit Sub
                    End If
                    oNode = Me.DataModel.getSupportWithId(nID).TreeNode
                Case TypeOf oObject Is clsDrawNodalForce, _
                    TypeOf oObject Is clsDrawForceOnMember, _
                    TypeOf oObject Is clsDrawContinuousConstantLoad, _
                    TypeOf oObject Is clsDrawContinuousTrapezoidalLoad
                    If Me.DataModel.Loads.Count = 0 Then
                        ShowEmptyPropertiesTab()
                        Exit Sub
                    End If
                    oNode = Me.DataModel.getLoadWithId(nID).TreeNode
            End Select
            SelectObject(oNode, bMultiSelect)
        Else
            Dim oNewList As List(Of clsUIObject) = New List(Of clsUIObject)
            ofrmCopyMove.UIObjectsToCopyMove = oNewList
        End If
    End Sub

    Public Sub CheckAndCorrectOpenedObject(ByVal oObject As Object)
        If TypeOf oObject Is clsUISupport Then
            Dim oSupport As clsUISupport = CType(oObject, clsUISupport)
            If oSupport.Name = "" Then
                oSupport.Name = GetNextName(oSupport)
            End If
        End If

        If TypeOf oObject Is clsUISteelMember Then
            Dim oMember As clsUISteelMember = CType(oObject, clsUISteelMember)
            If oMember.Name = "" Then
                oMember.Name = GetNextName(oMember)
            End If
        End If

        If TypeOf oObject Is clsUIConcreteMember Then
            Dim oMember As clsUIConcreteMember = CType(oObject, clsUIConcreteMember)
            If oMember.Name = "" Then
                oMember.Name = GetNextName(oMember)
            End If
        End If

        If TypeOf oObject Is clsUITimberMember Then
            Dim oMember As clsUITimberMember = CType(oObject, clsUITimberMember)
            If oMember.Name = "" Then
                oMember.Name = GetNextName(oMember)
            End If
        End If

        If TypeOf oObject Is clsUINode Then
            Dim oNode As clsUINode = CType(oObject, clsUINode)
            If oNode.Name = "" Then
                oNode.Name = GetNextName(oNode)
            End If
        End If
    End Sub

    Public Sub OpenFile(ByVal szFileName As String)
        oGDIView.WorkPlane = Nothing

        Dim oProgressBar As New frmProgressBar

        oProgressBar.MinValue = 0
        oProgressBar.MaxValue = 12
        oProgressBar.Show()

        Using oStreamReader As New System.IO.StreamReader(szFileName)
            Dim szLine As String = ""
            LoopUntilFoundLine(oStreamReader, "<document", True)

            Do
                szLine = oStreamReader.ReadLine.Trim.ToLower
                Select Case szLine
                    Case "<fileversions>"
                        VersionOfOpenedFile = OpenReadFileVersions(oStreamReader)
                        If VersionOfOpenedFile > FileVersion Then
                            Dim oMessage As New MessageForm
                            oMessage.Message = oLanguage.GiveLine(1115)
                            oMessage.ShowDialog()
                            oProgressBar.Close()
                            Exit Sub
                        Else
                        End If
                    Case "<views>"
                        oProgressBar.CurrentValue = 1
                    Case "<sections>"
                        oProgressBar.CurrentValue = 2
                        OpenReadSections(oStreamReader)
                    Case "<nodes>"
                        oProgressBar.CurrentValue = 3
                        OpenReadNodes(oStreamReader)
                    Case "<supports>"
                        oProgressBar.CurrentValue = 8
                        OpenReadSupports(oStreamReader)
                    Case "<settings>"
                        oProgressBar.CurrentValue = 4
                        OpenReadSettings(oStreamReader)
                    Case "<designcode>"
                        oProgressBar.CurrentValue = 5
                        OpenReadDesignCode(oStreamReader)
                    Case "<members>"
                        oProgressBar.CurrentValue = 6
                        OpenReadMembers(oStreamReader)
                    Case "<columnfootings>"
                        oProgressBar.CurrentValue = 5
                        OpenReadColumnFootings(oStreamReader)
                    Case "<joints>"
                        oProgressBar.CurrentValue = 5
                        OpenReadJoints(oStreamReader)
                    Case "<loads>"
                        oProgressBar.CurrentValue = 7
                        OpenReadLoads(oStreamReader)
                    Case "<cases>"
                        oProgressBar.CurrentValue = 9
                        OpenReadCases(oStreamReader)
                    Case "<combinations>"
                        oProgressBar.CurrentValue = 10
                        OpenReadCombinations(oStreamReader)
                    Case "</document>"
                        oProgressBar.CurrentValue = 11
                        Exit Do
                End Select
                Windows.Forms.Application.DoEvents()
            Loop Until oStreamReader.EndOfStream
        End Using
        Filename = szFileName
        DesignCode.RefreshLoadCombinations()
        oProgressBar.CurrentValue = 10

        UpdateSelfWeights()
        UpdateModel(False)
        Dim oNode As TreeNode = Me.SelectedNode

        oProgressBar.Close()
        oProgressBar = Nothing

        oGDIView.WorkPlane = Nothing
        oGDIView.ZoomContents()
        oGDIView.Refresh()
    End Sub

    Public Shared Function LoopUntilFoundLine(ByVal oFile As System.IO.StreamReader, _
                                              ByVal szStringToFind As String, _
                                              ByVal bStartsWith As Boolean) As Boolean
        szStringToFind = szStringToFind.ToLower
        Dim bFound As Boolean = False
        Dim bEndOfFile As Boolean = False
        If bStartsWith Then
            Do
                Dim szLine As String = oFile.ReadLine.Trim.ToLower
                If szLine.StartsWith(szStringToFind) Then
                    bFound = True
                End If
                If oFile.EndOfStream Then bEndOfFile = True
                If bFound Then Exit Do
            Loop Until bEndOfFile
        Else
            Do
                Dim szLine As String = oFile.ReadLine.Trim.ToLower
                If szLine = szStringToFind Then
                    bFound = True
                End If
                If oFile.EndOfStream Then bEndOfFile = True
            Loop Until bFound Or bEndOfFile

        End If

        Return bFound
    End Function

    Private Sub OpenReadDesignCode(ByVal oFile As System.IO.StreamReader)
        Dim szLine As String = ""
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<SETTING ") Then
                Dim sValue As String = szLine.Split(Chr(34))(1)
                If szLine.StartsWith("<SETTING NationalAnnex=") Then DesignCode.NationalAnnex = CInt(sValue)
                If szLine.StartsWith("<SETTING ReliabilityClass=") Then DesignCode.ReliabilityClass = CInt(sValue)
            End If
        Loop Until szLine = "</DESIGNCODE>" Or oFile.EndOfStream
        DesignCode.SetDefaultGammaFactors()
        DesignCode.RefreshCases()
    End Sub

    Private Sub OpenReadSettings(ByVal oFile As System.IO.StreamReader)
        Dim szLine As String = ""
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<SETTING ") Then
            End If
        Loop Until szLine = "</SETTINGS>" Or oFile.EndOfStream
    End Sub

    Private Sub OpenReadNodes(ByVal oFile As System.IO.StreamReader)
        Dim oNodeNode As TreeNode = TreeView_ProjectExplorer.Nodes.Item(nodeNode)
        Me.DataModel.removeAllNodes()
        Dim szLine As String = ""
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<NODE ") Then
                ReadNode(szLine, oNodeNode)
            End If
        Loop Until szLine = "</NODES>" Or oFile.EndOfStream
        oNodeNode = Nothing
    End Sub

    Public Shared Function OpenReadFileVersions(ByVal oFile As System.IO.StreamReader) As Double
        Dim VersionOfOpenedFile As Double
        Dim szLine As String = ""
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<FILEVERSION ") Then
                szLine = szLine.Replace("<FILEVERSION", "")
                szLine = szLine.Replace("></FILEVERSION>", "")
                If szLine.Trim.EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim nCounter As Integer = 0
                Dim nStart As Integer = 0
                Dim nEnd As Integer = 0
                For n As Integer = 0 To szLine.Length - 1
                    If szLine.Substring(n, 1) = """" Then
                        nCounter += 1
                        If nCounter = 2 Then
                            Dim szSub As String = szLine.Substring(nStart + 1, n - nStart)
                            Dim oSetting() As String = szSub.Split("="c)
                            If oSetting.GetUpperBound(0) > 0 Then
                                Dim szType As String = oSetting(0).Trim
                                Dim szTrimmed As String = oSetting(1).Trim.Replace("""", "")
                                If szType = "StaticsUI" Then
                                    VersionOfOpenedFile = Convert.ToDouble(szTrimmed.Trim, System.Globalization.CultureInfo.InvariantCulture)
                                End If
                                If szType = "Version" Then
                                    VersionOfOpenedFile = Convert.ToDouble(szTrimmed.Trim, System.Globalization.CultureInfo.InvariantCulture)
                                End If
                            End If

                            nStart = n
                            nCounter = 0
                        End If
                    End If
                Next
            End If
        Loop Until szLine = "</FILEVERSIONS>" Or oFile.EndOfStream
        Return VersionOfOpenedFile
    End Function


    Private Sub ReadNode(ByVal szLine As String, ByVal oParentNode As TreeNode)
        'examples
        '<NODE ID="2" X="250" Y="0" Z="126" RESTRAIN="FFFFFF" DISPLACEMENTS="0;0;0;0;0;0" FORCES="0;0;0;0;0;0"></NODE> 
        'set ID
        Dim oNode As New clsUINode
        szLine = szLine.Replace("<NODE", "")
        szLine = szLine.Replace("></NODE>", "")

        If szLine.Trim.EndsWith(">") Then
            szLine = szLine.Replace(">", "")
        End If
        Dim nCounter As Integer = 0
        Dim nStart As Integer = 0
        Dim nEnd As Integer = 0
        For n As Integer = 0 To szLine.Length - 1
            If szLine.Substring(n, 1) = """" Then
                nCounter += 1
                If nCounter = 2 Then
                    Dim szSub As String = szLine.Substring(nStart + 1, n - nStart)

                    SetProperty(oNode, szSub)

                    nStart = n
                    nCounter = 0
                End If
            End If
        Next
        Dim oTreeNode As New clsUITreeNodeNode
        oTreeNode.UIObject = oNode
        oTreeNode.Text = oNode.Name
        oTreeNode.ImageKey = "Node24.png"
        oTreeNode.SelectedImageKey = "Node24.png"
        oNode.TreeNode = oTreeNode

        If VersionOfOpenedFile >= 2012.1 Then
            Me.DataModel.addNode(oNode.Id, oNode)
        Else
            Me.DataModel.addNode(oNode)
        End If
    End Sub


    Private Sub ReadSupport(ByVal szLine As String, ByVal oParentNode As TreeNode)
        Dim oSupport As New clsUISupport
        szLine = szLine.Replace("<SUPPORT", "")
        szLine = szLine.Replace("></SUPPORT>", "")
        If szLine.Trim.EndsWith(">") Then
            szLine = szLine.Replace(">", "")
        End If
        Dim nCounter As Integer = 0
        Dim nStart As Integer = 0
        Dim nEnd As Integer = 0
        Dim oNode As clsUINode

        For n As Integer = 0 To szLine.Length - 1
            If szLine.Substring(n, 1) = """" Then
                nCounter += 1
                If nCounter = 2 Then
                    Dim szSub As String = szLine.Substring(nStart + 1, n - nStart)
                    Dim oSplit() As String = szSub.Split("="c)

                    If oSplit(0).ToLower.Trim = "node" Then
                        If VersionOfOpenedFile >= 2012.1 Then
                            Dim nValue = CInt(oSplit(1).Trim.Replace("""", ""))
                            oNode = Me.DataModel.getNodeWithId(nValue)
                        Else
                            Dim nValue = oSplit(1).Trim.Replace("""", "")
                            oNode = Me.DataModel.getNodeWithName(nValue)
                        End If
                        oSupport.Node = oNode
                    Else
                        SetProperty(oSupport, szSub)
                    End If
                    nStart = n
                    nCounter = 0
                End If
            End If
        Next
        Dim oTreeNode As New clsUITreeNodeSupport
        oTreeNode.UIObject = oSupport
        oTreeNode.Text = oSupport.Name
        oTreeNode.ImageKey = "Supports_24.png"
        oTreeNode.SelectedImageKey = "Supports_24.png"

        oSupport.TreeNode = oTreeNode
        If VersionOfOpenedFile >= 2012.1 Then
            Me.DataModel.addSupport(oSupport.Id, oSupport)
        Else
            Me.DataModel.addSupport(oSupport)
        End If
    End Sub

#End Region

#Region "Report"

#End Region

End Class
