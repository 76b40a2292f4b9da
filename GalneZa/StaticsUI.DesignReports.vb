' Builds the HTML design reports for the structural model and handles several menu and toolbar
' actions of the statics control, all working on the shared oModel, DesignCode, _sReportFolder and
' LDB fields. The report buttons call MakeStaticsReport and then MakeBeamReports, which designs
' each concrete, steel and timber beam, column footing and truss joint and collects one
' ReportInformation per name. CombineHtmlFiles then joins the detailed fragments into one new
' GUID-named HTML page and the simple fragments into another. Only after that does AddHTMLTags
' wrap each individual fragment file in its own page. Other handlers open the load case and
' combination dialogs, push refreshed load cases to loads and forms, save the drawn view as PNG,
' draw six force graphs per beam and import DXF lines as members.
Imports JalmeTra
Imports ZenneVan
Imports BrimevioFileIO
Imports PririTix
Imports Steel
Imports Timber

Imports Concrete
Imports ColumnFooting

Partial Public Class StaticsUI
    Inherits UserControl

    ''' <summary>
    ''' Designs every concrete beam in the model and concatenates their detailed report fragments
    ''' into one new HTML file, returning its path. It returns an empty string when the model holds
    ''' no concrete beams. Unlike MakeBeamReports it keeps only the report paths and handles no
    ''' other element types.
    ''' </summary>
    Private Function MakeDetailedDesignReport() As String
        Dim oElements As New ArrayList
        For Each o As Object In oModel.Elements
            If TypeOf o Is clsBeamConcrete Then oElements.Add(o)
        Next


        'Make array of all members that need design report
        If oElements.Count = 0 Then Return ""

        'Make an array with all the reports to combine
        Dim oProgressBar As New frmProgressBar
        ' The bar counts designed members: it runs from 0 to the number of concrete beams and
        ' advances by one after each Design call.
        oProgressBar.MinValue = 0
        oProgressBar.MaxValue = oElements.Count
        oProgressBar.Show()

        Dim CurrentValue As Integer = 0
        Dim ReportFiles As New List(Of String)

        ' DoEvents lets the newly shown progress form paint before the design loop occupies the UI
        ' thread; the call inside the loop repaints it after each member.
        Application.DoEvents()
        For Each oBeamConcrete As clsBeamConcrete In oElements
            ' A fresh ConcreteMember is built for each beam from the beam, the design code and the
            ' report folder. The UI member looked up by Id, the model and the concrete LDB are
            ' attached before Design(True) runs, and ReportPath is read only after the design has
            ' been done.
            Dim oConcreteMember As New concrete.ConcreteMember(CType(oBeamConcrete, clsBeam), DesignCode, _sReportFolder)
            oConcreteMember.oUIMember = DataModel.getMemberWithId(oBeamConcrete.Id)
            oConcreteMember.oModel = oModel
            oConcreteMember.LDB = oLDBConcrete
            oConcreteMember.Design(True)
            ReportFiles.Add(oConcreteMember.ReportPath)
            CurrentValue += 1
            oProgressBar.CurrentValue = CurrentValue
            Application.DoEvents()
        Next

        'make report path name
        Dim sFullReportPath As String = _sReportFolder
        ' Example: a report folder of C:\Reports becomes C:\Reports\ followed by a new GUID and
        ' .html, so each call writes a fresh file and never overwrites an earlier combined report.
        If sFullReportPath.EndsWith("\") = False Then sFullReportPath += "\"
        sFullReportPath += System.Guid.NewGuid.ToString & ".html"

        'Style path for html reports
        Dim sResourcesPath As String = BrimevioFileIO.clsPaths.GetResourcesPath()
        If sResourcesPath.EndsWith("\") = False Then sResourcesPath += "\"
        Dim sStylePath As String = "file:///" & sResourcesPath & "Report\style.css"
        sStylePath = sStylePath.Replace("\", "/")
        sStylePath = sStylePath.Replace(" ", "%20")

        'Create the full report
        Using sw As New IO.StreamWriter(sFullReportPath)
            ' The opening tags are written and the file closed before any fragment is appended.
            ' The fragments go inside this single body and the closing tags are written last, so
            ' the three write stages have to stay in this order.
            sw.WriteLine("<html>")
            sw.WriteLine("<head>")
            sw.WriteLine("<link href='" + sStylePath + "' rel='stylesheet' type='text/css'>")
            sw.WriteLine("</head>")
            sw.WriteLine("<body class='general'>")
        End Using

        For Each sReportFile As String In ReportFiles
            Dim sHtmlContent As String = ""
            If True Then
                ' Each fragment is read whole and then appended with a writer opened in append
                ' mode, which keeps the header written above. Fragments appear in the order the
                ' beams were designed.
                Using sr As New IO.StreamReader(sReportFile)
                    sHtmlContent = sr.ReadToEnd
                End Using
                Using sw As New IO.StreamWriter(sFullReportPath, True)
                    sw.Write(sHtmlContent)
                End Using
            End If
            Application.DoEvents()
        Next

        Using sw As New IO.StreamWriter(sFullReportPath, True)
            sw.WriteLine("</body>")
            sw.WriteLine("</html>")
        End Using

        oProgressBar.Close()
        oProgressBar = Nothing

        Return sFullReportPath
    End Function


    ''' <summary>
    ''' Designs every reportable element and returns a dictionary from element name to its
    ''' ReportInformation: utilisation ratio, detailed and simple report paths, governing check,
    ''' direction, combination and a section description. Elements come from the model (concrete,
    ''' steel and timber beams and column footings) plus every UI joint. When there are none, an
    ''' empty dictionary is returned and the callers then skip the report tool.
    ''' </summary>
    Private Function MakeBeamReports(ByVal sReportFolder As String) As Dictionary(Of String, ReportInformation)
        ' initialize
        Dim oElements As New ArrayList

        'Fill in all elements for which a report is needed
        For Each o As Object In oModel.Elements
            ' Select Case True runs only the first case whose condition holds, so each model
            ' element is added at most once.
            Select Case True
                Case TypeOf o Is clsBeamConcrete
                    oElements.Add(o)
                Case TypeOf o Is clsBeamSteel
                    oElements.Add(o)
                Case TypeOf o Is clsBeamTimber
                    oElements.Add(o)
                Case TypeOf o Is clsColumnFooting
                    oElements.Add(o)
            End Select
        Next

        ' Joints are added after the model elements, so their reports come after the members. A
        ' joint that is not a clsUITrussJoint is still counted by the progress bar but produces no
        ' report.
        For Each oJoint As clsUIJoint In DataModel.JointList
            oElements.Add(oJoint)
        Next

   
        Dim Reports As New Dictionary(Of String, ReportInformation)

        'Make array of all members that need design report
        If oElements.Count = 0 Then Return Reports

        'Make an array with all the reports to combine
        Dim oProgressBar As New frmProgressBar
        ' One step per collected element, joints included, so the bar ends exactly at MaxValue.
        oProgressBar.MinValue = 0
        oProgressBar.MaxValue = oElements.Count
        oProgressBar.Show()
        oProgressBar.Refresh()

        Dim CurrentValue As Integer = 0
        ' A single ReportInformation variable is refilled for each element. Each branch sets every
        ' field before adding it, and FullSection is reset to an empty string so it stays empty
        ' when no matching tree node is found.
        Dim oReportInformation As ReportInformation

        oProgressBar.Refresh()
        For i As Integer = 0 To oElements.Count - 1
            If TypeOf oElements(i) Is clsBeamSteel Then
                Dim oBeam As clsBeamSteel = CType(oElements(i), clsBeamSteel)
                ' Steel branch: build the member, attach the UI member found by Id, the model and
                ' the steel LDB, design with reports enabled, then copy the results into the
                ' report information.
                Dim oSteelMember As New Steel.SteelMember(CType(oBeam, clsBeam), DesignCode, sReportFolder)
                oSteelMember.oUIMember = DataModel.getMemberWithId(oBeam.Id)
                oSteelMember.oModel = oModel
                oSteelMember.LDB = oLDBSteel
                oSteelMember.Design(True)
                oReportInformation.Ratio = oSteelMember.UR
                oReportInformation.ReportPath = oSteelMember.ReportPath
                oReportInformation.SimpleReportPath = oSteelMember.SimpleReportPath
                oReportInformation.Design = oSteelMember.DesignFor
                oReportInformation.Direction = oSteelMember.WeakestDirection
                oReportInformation.Combination = oSteelMember.WeakestCombination
                oReportInformation.FullSection = ""
                ' The section name comes from the project explorer: the first node under
                ' memberNode holding a steel UI member with the same name supplies it. For
                ' example, beam B1 takes the Section.Name of the UI steel member named B1.
                For Each oUITreeNodeMember As clsUITreeNodeMember In TreeView_ProjectExplorer.Nodes(memberNode).Nodes
                    If TypeOf oUITreeNodeMember.UIObject Is clsUISteelMember Then
                        Dim oUISteelMember As clsUISteelMember = CType(oUITreeNodeMember.UIObject, clsUISteelMember)
                        If oUISteelMember.Name = oBeam.Name Then
                            oReportInformation.FullSection = oUISteelMember.Section.Name
                            Exit For
                        End If
                    End If
                Next

                ' Names are the dictionary keys. When two elements share a name, the first one
                ' designed keeps its entry and later ones are designed but left out of the result.
                If Reports.ContainsKey(oBeam.Name) = False Then
                    Reports.Add(oBeam.Name, oReportInformation)
                End If

            End If
            If TypeOf oElements(i) Is clsBeamTimber Then
                Dim ObeamTimber As clsBeamTimber = CType(oElements(i), clsBeamTimber)
                ' Same steps as the steel branch but with TimberMember and the timber LDB; the
                ' tree lookup matches only clsUITimberMember objects.
                Dim oTimberMember As New Timber.TimberMember(CType(ObeamTimber, clsBeam), DesignCode, sReportFolder)
                oTimberMember.oUIMember = DataModel.getMemberWithId(ObeamTimber.Id)
                oTimberMember.oModel = oModel
                oTimberMember.LDB = oLDBTimber
                oTimberMember.Design(True)
                oReportInformation.Ratio = oTimberMember.UR
                oReportInformation.ReportPath = oTimberMember.ReportPath
                oReportInformation.SimpleReportPath = oTimberMember.SimpleReportPath
                oReportInformation.Design = oTimberMember.DesignFor
                oReportInformation.Direction = oTimberMember.WeakestDirection
                oReportInformation.Combination = oTimberMember.WeakestCombination
                oReportInformation.FullSection = ""
                For Each oUITreeNodeMember As clsUITreeNodeMember In TreeView_ProjectExplorer.Nodes(memberNode).Nodes
                    If TypeOf oUITreeNodeMember.UIObject Is clsUITimberMember Then
                        Dim oUITimberMember As clsUITimberMember = CType(oUITreeNodeMember.UIObject, clsUITimberMember)
                        If oUITimberMember.Name = ObeamTimber.Name Then
                            oReportInformation.FullSection = oUITimberMember.Section.Name
                            Exit For
                        End If
                    End If
                Next

                If Reports.ContainsKey(ObeamTimber.Name) = False Then
                    Reports.Add(ObeamTimber.Name, oReportInformation)
                End If

            End If
            If TypeOf oElements(i) Is clsBeamConcrete Then
                Dim oBeamConcrete As clsBeamConcrete = CType(oElements(i), clsBeamConcrete)
                ' Same steps again with ConcreteMember and the concrete LDB; the tree lookup
                ' matches only clsUIConcreteMember objects.
                Dim oConcreteMember As New Concrete.ConcreteMember(CType(oBeamConcrete, clsBeam), DesignCode, sReportFolder)
                oConcreteMember.oUIMember = DataModel.getMemberWithId(oBeamConcrete.Id)
                oConcreteMember.oModel = oModel
                oConcreteMember.LDB = oLDBConcrete
                oConcreteMember.Design(True)
                oReportInformation.Ratio = oConcreteMember.UR
                oReportInformation.ReportPath = oConcreteMember.ReportPath
                oReportInformation.SimpleReportPath = oConcreteMember.SimpleReportPath
                oReportInformation.Design = oConcreteMember.DesignFor
                oReportInformation.Direction = oConcreteMember.WeakestDirection
                oReportInformation.Combination = oConcreteMember.WeakestCombination
                oReportInformation.FullSection = ""

                For Each oUITreeNodeMember As clsUITreeNodeMember In TreeView_ProjectExplorer.Nodes(memberNode).Nodes
                    If TypeOf oUITreeNodeMember.UIObject Is clsUIConcreteMember Then
                        Dim oUIConcreteMember As clsUIConcreteMember = CType(oUITreeNodeMember.UIObject, clsUIConcreteMember)
                        If oUIConcreteMember.Name = oBeamConcrete.Name Then
                            oReportInformation.FullSection = oUIConcreteMember.Section.Name
                            Exit For
                        End If
                    End If
                Next

                If Reports.ContainsKey(oBeamConcrete.Name) = False Then
                    Reports.Add(oBeamConcrete.Name, oReportInformation)
                End If
            End If

            If TypeOf oElements(i) Is clsColumnFooting Then
                Dim oColumnFooting As clsColumnFooting = CType(oElements(i), clsColumnFooting)
                ' Footings are built from the clsColumnFooting itself rather than a clsBeam. They
                ' take both the footing LDB and the concrete LDB and get no UI member or model
                ' reference.
                Dim oColumnFootingMember As New ColumnFooting.ColumnFooting(oColumnFooting, DesignCode, sReportFolder)
                oColumnFootingMember.LDB = oLDBFooting
                oColumnFootingMember.LDBConcrete = oLDBConcrete
                oColumnFootingMember.Design(True)
                oReportInformation.Ratio = oColumnFootingMember.UR
                oReportInformation.ReportPath = oColumnFootingMember.ReportPath
                oReportInformation.SimpleReportPath = oColumnFootingMember.SimpleReportPath
                oReportInformation.Design = oColumnFootingMember.DesignFor
                oReportInformation.Direction = oColumnFootingMember.WeakestDirection
                oReportInformation.Combination = oColumnFootingMember.WeakestCombination
                oReportInformation.FullSection = ""

                ' Footing nodes are walked as clsUITreeNode, and only those holding a
                ' clsUIColumnFooting with the same name are used.
                For Each oUITreeNode As clsUITreeNode In TreeView_ProjectExplorer.Nodes(memberNode).Nodes
                    If TypeOf oUITreeNode.UIObject Is clsUIColumnFooting Then
                        Dim oUIColumnFooting As clsUIColumnFooting = CType(oUITreeNode.UIObject, clsUIColumnFooting)
                        If oUIColumnFooting.Name = oColumnFooting.Name Then
                            ' The description is the plan size and thickness joined by x. For
                            ' example, width 1.2, length 1.5 and thickness 0.4 give 1.2x1.5x0.4.
                            oReportInformation.FullSection = oUIColumnFooting.Width & "x" & oUIColumnFooting.Lenght & "x" & oUIColumnFooting.Thickness
                            Exit For
                        End If
                    End If
                Next

                If Reports.ContainsKey(oColumnFooting.Name) = False Then
                    Reports.Add(oColumnFooting.Name, oReportInformation)
                End If
            End If
            'all joints
            If TypeOf oElements(i) Is clsUITrussJoint Then
                ' A truss joint is rebuilt as a TrussJoint from its UI joint. Weld size and gap
                ' are copied, and each connected bar is resolved to its model element by name with
                ' type clsBeamSteel.
                Dim oUITrussJoint As clsUITrussJoint = CType(oElements(i), clsUITrussJoint)

                Dim oJoint As New TrussJoint
                oJoint.oDesignCode = DesignCode
                oJoint.LDB = oLDBSteel
                oJoint.a = oUITrussJoint.Welda
                oJoint.g = oUITrussJoint.Gap
                oJoint.Name = oUITrussJoint.Name
                oJoint.ReportFolder = sReportFolder
                ' The chord and the node are always resolved; the two diagonals and the upper and
                ' lower verticals are set only when the UI joint has them.
                oJoint.Chord = CType(oModel.GetElement(oUITrussJoint.Chord.Name, "clsBeamSteel"), clsBeam)
                If oUITrussJoint.Diagonal1 IsNot Nothing Then _
                    oJoint.Diagonal1 = CType(oModel.GetElement(oUITrussJoint.Diagonal1.Name, "clsBeamSteel"), clsBeam)
                If oUITrussJoint.Diagonal2 IsNot Nothing Then _
                    oJoint.Diagonal2 = CType(oModel.GetElement(oUITrussJoint.Diagonal2.Name, "clsBeamSteel"), clsBeam)
                If oUITrussJoint.Vertical3 IsNot Nothing Then _
                    oJoint.VerticalUpper = CType(oModel.GetElement(oUITrussJoint.Vertical3.Name, "clsBeamSteel"), clsBeam)
                If oUITrussJoint.Vertical4 IsNot Nothing Then _
                    oJoint.VerticalLower = CType(oModel.GetElement(oUITrussJoint.Vertical4.Name, "clsBeamSteel"), clsBeam)
                oJoint.JointNode = CType(oModel.GetElement(oUITrussJoint.Node.Name, "clsNode"), clsNode)

                ' Joints are calculated rather than designed and report no governing check or
                ' combination, so those fields get a dash and Direction is cleared.
                oJoint.Calculate(True)
                oReportInformation.Ratio = oJoint.UR
                oReportInformation.ReportPath = oJoint.ReportPath
                oReportInformation.SimpleReportPath = oJoint.SimpleReportPath
                oReportInformation.Design = "-"
                oReportInformation.Combination = "-"
                oReportInformation.Direction = Nothing
                oReportInformation.FullSection = ""

                If Reports.ContainsKey(oUITrussJoint.Name) = False Then
                    Reports.Add(oUITrussJoint.Name, oReportInformation)
                End If
            End If
            ' Advanced once per loop pass, including elements no branch handled, so the count
            ' reaches oElements.Count.
            CurrentValue += 1
            oProgressBar.CurrentValue = CurrentValue
            oProgressBar.Refresh()
        Next
        oProgressBar.Close()
        oProgressBar = Nothing
        Return Reports
    End Function

    'inputs the dictionaty of the reports -
    Private Function CombineHtmlFiles(ByVal ReportFolder As String, ByVal Files As Dictionary(Of String, ReportInformation), ByVal IsFull As Boolean) As String


        'make report path name
        Dim sFullReportPath As String = ReportFolder
        ' Builds a new GUID-named HTML page in ReportFolder from the raw fragment of each entry,
        ' in dictionary enumeration order. It uses each entry's ReportPath when IsFull is true and
        ' its SimpleReportPath otherwise. The fragments must still be bare here: AddHTMLTags later
        ' wraps each file in full html, head and body tags, and combining after that would nest
        ' whole pages inside this body.
        If sFullReportPath.EndsWith(IO.Path.DirectorySeparatorChar) = False Then sFullReportPath += IO.Path.DirectorySeparatorChar
        sFullReportPath += System.Guid.NewGuid.ToString & ".html"

        'Style path for html reports
        Dim sResourcesPath As String = BrimevioFileIO.clsPaths.GetResourcesPath()
        If sResourcesPath.EndsWith("\") = False Then sResourcesPath += "\"
        ' Same file URL conversion of the stylesheet path as in MakeDetailedDesignReport.
        Dim sStylePath As String = "file:///" & sResourcesPath & "Report\style.css"
        sStylePath = sStylePath.Replace("\", "/")
        sStylePath = sStylePath.Replace(" ", "%20")

        'Create the full report
        Using sw As New IO.StreamWriter(sFullReportPath)
            sw.WriteLine("<html>")
            sw.WriteLine("<head>")
            sw.WriteLine("<link href='" + sStylePath + "' rel='stylesheet' type='text/css'>")
            sw.WriteLine("</head>")
            sw.WriteLine("<body class='general'>")
        End Using

        ' An empty dictionary still yields a page holding only the header and the closing tags.
        For Each oPair As KeyValuePair(Of String, ReportInformation) In Files
            Dim sReportFile As String = ""
            If IsFull Then
                sReportFile = oPair.Value.ReportPath
            Else
                sReportFile = oPair.Value.SimpleReportPath
            End If
            Dim sHtmlContent As String = ""
            Using sr As New IO.StreamReader(sReportFile)
                sHtmlContent = sr.ReadToEnd
            End Using
            Using sw As New IO.StreamWriter(sFullReportPath, True)
                sw.Write(sHtmlContent)
            End Using

        Next

        Using sw As New IO.StreamWriter(sFullReportPath, True)
            sw.WriteLine("</body>")
            sw.WriteLine("</html>")
        End Using
        Return sFullReportPath
    End Function

    ''' <summary>
    ''' Rewrites every detailed and simple report file in place as a complete HTML page that links
    ''' the shared stylesheet. The dictionary itself is not changed, only the files its entries
    ''' point to.
    ''' </summary>
    Private Sub AddHTMLTags(ByRef reports As Dictionary(Of String, ReportInformation))
        Dim sResourcesPath As String = BrimevioFileIO.clsPaths.GetResourcesPath()
        If sResourcesPath.EndsWith("\") = False Then sResourcesPath += "\"
        Dim sStylePath As String = "file:///" & sResourcesPath & "Report\style.css"
        sStylePath = sStylePath.Replace("\", "/")
        sStylePath = sStylePath.Replace(" ", "%20")

        'Create the full report
        For Each oReportInformation As ReportInformation In reports.Values
            Dim sHtmlFull As String = oReportInformation.ReportPath
            Dim sHtmlContent As String = ""
            ' The whole file is read and its reader closed before the writer opens. StreamWriter
            ' on an existing path truncates it, so opening the writer first would lose the
            ' content.
            Using sr As New IO.StreamReader(sHtmlFull)
                sHtmlContent = sr.ReadToEnd
            End Using
            Using sw As New IO.StreamWriter(sHtmlFull)
                sw.WriteLine("<html>")
                sw.WriteLine("<head>")
                sw.WriteLine("<link href='" + sStylePath + "' rel='stylesheet' type='text/css'>")
                sw.WriteLine("</head>")
                sw.WriteLine("<body class='general'>")
                sw.WriteLine(sHtmlContent)
                sw.WriteLine("</body>")
                sw.WriteLine("</html>")
            End Using
        Next

        'Create the simple report
        For Each oReportInformation As ReportInformation In reports.Values
            ' The second pass does the same for the simple reports. Each call wraps every file
            ' once more, so running it twice on the same dictionary would wrap the pages twice.
            Dim sHtmlSimple As String = oReportInformation.SimpleReportPath
            Dim sHtmlContent As String = ""
            Using sr As New IO.StreamReader(sHtmlSimple)
                sHtmlContent = sr.ReadToEnd
            End Using
            Using sw As New IO.StreamWriter(sHtmlSimple)
                sw.WriteLine("<html>")
                sw.WriteLine("<head>")
                sw.WriteLine("<link href='" + sStylePath + "' rel='stylesheet' type='text/css'>")
                sw.WriteLine("</head>")
                sw.WriteLine("<body class='general'>")
                sw.WriteLine(sHtmlContent)
                sw.WriteLine("</body>")
                sw.WriteLine("</html>")
            End Using
        Next
    End Sub

    Private Sub LoadCombinationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadCombinationsToolStripMenuItem.Click

        ' Combinations are refreshed from the design code before the modal dialog opens, so the
        ' dialog lists them as they stand at that moment.
        DesignCode.RefreshLoadCombinations()
        'Show form
        Dim ofrmCombinations As New frmCombinations
        ofrmCombinations.oLanguage = oLanguage
        ofrmCombinations.DesignCode = DesignCode
        ofrmCombinations.ShowDialog()

    End Sub

    Private Sub LoadCasesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadCasesToolStripMenuItem.Click

        'Show form
        Dim ofrmCases As New frmCases
        ofrmCases.oLanguage = oLanguage
        ofrmCases.DesignCode = DesignCode
        ofrmCases.ShowDialog()

    End Sub

    ''' <summary>
    ''' Each load gets the case that GiveNewLoadCorrespondingLoadCase returns for the type of its
    ''' current case, so loads keep their case type in the refreshed case list.
    ''' </summary>
    Public Sub UpdateLoadsToNewCases()
        For Each oUILoad As clsUILoad In DataModel.LoadList
            oUILoad.LoadCase = DesignCode.GiveNewLoadCorrespondingLoadCase(oUILoad.LoadCase.Type)
        Next
    End Sub

    ''' <summary>
    ''' RefreshCases runs first, the loads are remapped next, and only then are the case selection
    ''' lists of the two property panels and the two add forms rebuilt, so all of them see the same
    ''' refreshed cases.
    ''' </summary>
    Public Sub UpdateCodeData()
        DesignCode.RefreshCases()
        UpdateLoadsToNewCases()
        oPropertiesForceOnMember.UpdateCaseSelectionList()
        oPropertiesTrapezoidalLoad.UpdateCaseSelectionList()
        ofrmAddContinuousTrapezoidalLoad.UpdateCaseSelectionList()
        ofrmAddForceOnMember.UpdateCaseSelectionList()

    End Sub

    Private Sub ToolStripMenuItem_AddForceOnMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_AddForceOnMember.Click
        ' The add forms are fields that are reused between clicks; a click shows the form only
        ' while it is hidden.
        If Not ofrmAddForceOnMember.Visible Then
            ofrmAddForceOnMember.Show()
        End If
    End Sub

    Private Sub ToolStripMenuItem_ContinuousTrapezoidalLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_ContinuousTrapezoidalLoad.Click
        If Not ofrmAddContinuousTrapezoidalLoad.Visible Then
            ofrmAddContinuousTrapezoidalLoad.Show()
        End If
    End Sub

    ''' <summary>
    ''' Renders the view off screen at the size the view reports, element 0 as width and element 1
    ''' as height, with anti-aliasing, and saves it as PNG where the user chooses.
    ''' </summary>
    Private Sub ToolStripButton_Camera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Get view dimensions
        Dim iPictureSize() As Integer
        iPictureSize = oGDIView.GetPictureSize()

        'Use dimensions to take a picture
        Dim oBitmap As New Bitmap(iPictureSize(0), iPictureSize(1))
        Dim oGraphics As Graphics = Graphics.FromImage(oBitmap)
        oGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        oGDIView.DrawGraphics(oGraphics)
        ' The Graphics is disposed once drawing is done. The bitmap is disposed at the end whether
        ' or not a file was saved, so cancelling the dialog simply discards the picture.
        oGraphics.Dispose()

        'Save as png image

        Dim oSaveFileDialog As New SaveFileDialog()
        Dim sFile As System.IO.Stream
        oSaveFileDialog.Filter = "png files (*.png)|*.png|All files (*.*)|*.*"
        oSaveFileDialog.FilterIndex = 1
        oSaveFileDialog.RestoreDirectory = True

        If oSaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' OpenFile creates or overwrites the chosen file; the image is written only when a
            ' stream comes back, and the stream is closed right after saving.
            sFile = oSaveFileDialog.OpenFile()
            If sFile IsNot Nothing Then
                oBitmap.Save(sFile, System.Drawing.Imaging.ImageFormat.Png)
                sFile.Close()
            End If
        End If
        oBitmap.Dispose()
    End Sub

    ''' <summary>
    ''' Same capture and save as the camera handler, with a title on the save dialog.
    ''' </summary>
    Private Sub CaptureViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaptureViewToolStripMenuItem.Click
        'Get view dimensions
        Dim iPictureSize() As Integer
        iPictureSize = oGDIView.GetPictureSize()

        'Use dimensions to take a picture
        Dim oBitmap As New Bitmap(iPictureSize(0), iPictureSize(1))
        Dim oGraphics As Graphics = Graphics.FromImage(oBitmap)
        oGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        oGDIView.DrawGraphics(oGraphics)
        oGraphics.Dispose()

        'Save as png image

        Dim oSaveFileDialog As New SaveFileDialog()
        Dim sFile As System.IO.Stream
        oSaveFileDialog.Filter = "png files (*.png)|*.png|All files (*.*)|*.*"
        oSaveFileDialog.FilterIndex = 1
        oSaveFileDialog.RestoreDirectory = True
        oSaveFileDialog.Title = "Save captured image"
        If oSaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sFile = oSaveFileDialog.OpenFile()
            If sFile IsNot Nothing Then
                oBitmap.Save(sFile, System.Drawing.Imaging.ImageFormat.Png)
                sFile.Close()
            End If
        End If
        oBitmap.Dispose()
    End Sub


    ''' <summary>
    ''' Draws six graph images for each beam element in the model into the report folder. Each image
    ''' is named from the control's GUID, a running member counter and the graph index. Graphs 0 to
    ''' 2 are labelled in kN and graphs 3 to 5 in kNm, all against position in metres.
    ''' </summary>
    Public Sub CreateMemberNTMs()

        'Style reports
        Dim sResourcesPath As String = BrimevioFileIO.clsPaths.GetResourcesPath()
        If sResourcesPath.EndsWith("\") = False Then sResourcesPath += "\"
        Dim sStylePath As String = "file:///" & sResourcesPath & "Report\report.css"
        sStylePath = sStylePath.Replace("\", "/")
        sStylePath = sStylePath.Replace(" ", "%20")

        'Create the html report
        Dim sHtmlReportPath As String = IO.Path.Combine(_sReportFolder, GUID + ".html")
        ' This is the folder part of the report path, up to and including the last separator.
        Dim sReportFolder As String = sHtmlReportPath.Substring(0, sHtmlReportPath.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)

        ' For a report folder of C:\Reports the combined path C:\Reports\<GUID>.html is cut after
        ' its last separator, giving C:\Reports\, so the image names below can simply be appended.
        Dim MemberCounter As Integer = 0
        For Each oElement In oModel.Elements
            Select Case True
                ' Every matched element is cast to clsBeam. The counter grows only for matched
                ' elements, so the first beam writes _member0_0.png to _member0_5.png and the
                ' second starts at _member1_0.png.
                Case TypeOf oElement Is clsBeam, TypeOf oElement Is clsBeamConcrete, TypeOf oElement Is clsBeamSteel
                    Dim oBeam As clsBeam = CType(oElement, clsBeam)
                    Dim sImageName As String = GUID + "_member" + MemberCounter.ToString + "_0.png"
                    CreateGraph(oBeam, 0, "kN", "Position [m]", sReportFolder + sImageName)
                    sImageName = GUID + "_member" + MemberCounter.ToString + "_1.png"
                    CreateGraph(oBeam, 1, "kN", "Position [m]", sReportFolder + sImageName)
                    sImageName = GUID + "_member" + MemberCounter.ToString + "_2.png"
                    CreateGraph(oBeam, 2, "kN", "Position [m]", sReportFolder + sImageName)
                    sImageName = GUID + "_member" + MemberCounter.ToString + "_3.png"
                    CreateGraph(oBeam, 3, "kNm", "Position [m]", sReportFolder + sImageName)
                    sImageName = GUID + "_member" + MemberCounter.ToString + "_4.png"
                    CreateGraph(oBeam, 4, "kNm", "Position [m]", sReportFolder + sImageName)
                    sImageName = GUID + "_member" + MemberCounter.ToString + "_5.png"
                    CreateGraph(oBeam, 5, "kNm", "Position [m]", sReportFolder + sImageName)

                    MemberCounter += 1
            End Select
        Next
    End Sub


    ''' <summary>
    ''' Builds the same report set as ToolStripButton_Report_Click. It does not pass the statics and
    ''' summary LDBs or the control, lets an exception from MakeStaticsReport propagate, and removes
    ''' no report files afterwards.
    ''' </summary>
    Private Sub ToolStripDropDownButton_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ofrmReportTool As New frmReportTool(oModel)
        ofrmReportTool.GUID = GUID
        ofrmReportTool.DesignCode = DesignCode
        Dim Reports As New Dictionary(Of String, ReportInformation)
        ofrmReportTool.ReportFolder = _sReportFolder
        ofrmReportTool.StaticsReportFile = MakeStaticsReport()

        Reports = MakeBeamReports(_sReportFolder)
        ofrmReportTool.DetailedReportFile = CombineHtmlFiles(_sReportFolder, Reports, True)
        ofrmReportTool.SimpleReportFile = CombineHtmlFiles(_sReportFolder, Reports, False)
        AddHTMLTags(Reports)
        ofrmReportTool.ReportFiles = Reports
        ofrmReportTool.License = License
        ' The report tool opens only when at least one member or joint report exists; a statics
        ' report alone does not open it.
        If Not Reports.Count = 0 Then
            ofrmReportTool.ShowDialog(Me)
            ofrmReportTool.Dispose()
            ofrmReportTool = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Gathers the statics report, designs all members and joints, builds the combined detailed and
    ''' simple pages and wraps the single reports. It then shows the report tool modally and finally
    ''' deletes the generated report files.
    ''' </summary>
    Private Sub ToolStripButton_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_Report.Click
        Dim ofrmReportTool As New frmReportTool(oModel)
        ofrmReportTool.LDBStatics = oLDBStatics
        ofrmReportTool.LDBSummary = oLDBSummary
        ofrmReportTool.GUID = GUID
        ofrmReportTool.DesignCode = DesignCode
        ofrmReportTool.oUIControl = Me
        Dim Reports As New Dictionary(Of String, ReportInformation)
        ofrmReportTool.ReportFolder = _sReportFolder
        ' A failing statics report is ignored so member and joint reports can still be shown; in
        ' that case this code leaves StaticsReportFile unassigned.
        Try
            ofrmReportTool.StaticsReportFile = MakeStaticsReport()
        Catch

        End Try

        Reports = MakeBeamReports(_sReportFolder)
        ofrmReportTool.DetailedReportFile = CombineHtmlFiles(_sReportFolder, Reports, True)
        ofrmReportTool.SimpleReportFile = CombineHtmlFiles(_sReportFolder, Reports, False)
        AddHTMLTags(Reports)
        ofrmReportTool.ReportFiles = Reports
        ofrmReportTool.License = License
        If Not Reports.Count = 0 Then
            ofrmReportTool.ShowDialog(Me)
            ' The form is disposed after the modal dialog closes. RemoveReportFiles runs only on
            ' this path, so nothing is removed when Reports is empty.
            ofrmReportTool.Dispose()
            ofrmReportTool = Nothing
            'Remove the reports generated
            RemoveReportFiles()
            ToolStripButton_Report.Text = oLanguage.GiveLine(896)
        End If

    End Sub

    ''' <summary>
    ''' Imports the lines of a DXF file as members, using the section, material, offset, origin
    ''' placement, member type, rounding and gravity direction chosen in the import dialog.
    ''' Coordinates are scaled from the chosen unit to metres.
    ''' </summary>
    Private Sub ReadDXFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadDXFToolStripMenuItem.Click
        Dim ofrmImportModel As New frmImportModel
        ofrmImportModel.oLanguage = oLanguage
        ofrmImportModel.ShowDialog()

        ' Cancelling the dialog ends the import before any file is opened.
        If ofrmImportModel.Cancelled Then Return
        Dim sFilePath As String = ofrmImportModel.FilePath

        'Get the multiply factor
        Dim dMultiply As Double = Nothing
        ' Factor from drawing units to metres. For example, a 2500 mm line becomes 2500 x 0.001 =
        ' 2.5 m, and a 10 ft line becomes 10 x 0.3048 = 3.048 m.
        Select Case ofrmImportModel.Unit
            Case frmImportModel.Units.Millimeters
                dMultiply = 0.001
            Case frmImportModel.Units.Centimeters
                dMultiply = 0.01
            Case frmImportModel.Units.Meters
                dMultiply = 1.0
            Case frmImportModel.Units.Inches
                dMultiply = 0.0254
            Case frmImportModel.Units.Feet
                dMultiply = 0.3048
        End Select

        ' A missing file is skipped without a message. The stream is opened read-only with
        ' FileShare.ReadWrite, so the DXF can be read while another program still has it open for
        ' writing.
        If IO.File.Exists(sFilePath) Then
            Using oDXFReader As New IO.StreamReader(New IO.FileStream(sFilePath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
                ReadDxfLinesToMembers(oDXFReader, 1, ofrmImportModel.SelectedSection, ofrmImportModel.SelectedMaterial, dMultiply, _
                    ofrmImportModel.x, ofrmImportModel.y, ofrmImportModel.z, ofrmImportModel.ImportOriginLocation, ofrmImportModel.MemberType, _
                    ofrmImportModel.Rounding, ofrmImportModel.GravityDirection)
            End Using
        End If

        ofrmImportModel = Nothing
    End Sub


End Class
