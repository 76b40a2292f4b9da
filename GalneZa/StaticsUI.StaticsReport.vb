' Builds an HTML statics report for the current model and holds the helpers and menu handlers that
' sit alongside it. CreateStaticsReport writes the file top to bottom in one pass. It renders the
' model view to a PNG, then adds per-combination node displacement tables, member data, references
' to per-member graph images, support reactions and applied loads. All captions come from a
' LanguageDataBase instance, and the node, member, support and load rows come from scanning
' oModel.Elements, so rows follow the element order of the model. CreateGraph draws one beam
' diagram to a PNG, GetAxisScale picks a rounded axis range, and the remaining functions format
' text or react to tree view and menu clicks.
Imports ZenneVan
Imports JalmeTra

Imports System.IO

Partial Public Class StaticsUI
    Inherits UserControl

    ''' <summary>
    ''' This will create the statics report
    ''' </summary>
    Private Sub CreateStaticsReport(ByVal sHTMLFile As String, ByVal sStyleSheet As String)
        ' Every caption below comes from this instance through GiveLine with a fixed index.
        ' ReportLanguage is assigned before InitializeArray, and the instance is local, so each
        ' report call loads its captions afresh.
        Dim LanguageDataBase As New LanguageDataBase(LanguageDataBase.Report.Report)
        LanguageDataBase.ReportLanguage = oLanguage.ReportLanguage
        LanguageDataBase.InitializeArray()

        'Create a new HTML table
        Using fs As New StreamWriter(sHTMLFile)
            'Initialize the table
            fs.WriteLine("<html>")
            ' The StreamWriter opened above creates sHTMLFile or overwrites an existing one, and
            ' the Using block flushes and closes it on exit, even when an exception escapes.
            fs.WriteLine("<head>")
            ' The stylesheet path is inserted verbatim into the href, so a relative path is
            ' resolved against the folder of the HTML file when it is viewed.
            fs.WriteLine("<link href='" & sStyleSheet & "' rel='stylesheet' type='text/css'>")
            fs.WriteLine("</head>")
            fs.WriteLine("<body class='general'>")

            'Do include project title
            fs.WriteLine("<h1>" & LanguageDataBase.GiveLine(1) & "</h1>")
            fs.WriteLine("<br />")

            'Do the model
            fs.WriteLine("<table>")
            fs.WriteLine("<tr>")
            fs.WriteLine("<td>")
            ' The model picture is named after GUID and placed in _sReportFolder, so each report
            ' instance writes to its own image name and a new call replaces the previous picture.
            Dim sImageFileName = _sReportFolder & IO.Path.DirectorySeparatorChar & GUID & ".png"
            ' The bitmap takes the size reported by the view: element 0 is the width and element 1
            ' the height, so the saved image matches what the view draws.
            Dim nSize() As Integer = oGDIView.GetPictureSize()
            Dim oBitmap As New Bitmap(nSize(0), nSize(1))
            Dim oGraphics As Graphics = Graphics.FromImage(oBitmap)
            oGraphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            oGDIView.DrawGraphics(oGraphics)
            ' The PNG is saved before the graphics and bitmap are disposed; disposing first would
            ' leave nothing to save.
            oBitmap.Save(sImageFileName, System.Drawing.Imaging.ImageFormat.Png)
            oGraphics.Dispose()
            oBitmap.Dispose()
            ' The src holds only the file name, so the image shows only when the HTML file sits in
            ' _sReportFolder. The 700px style scales the picture to a fixed width whatever its
            ' pixel size.
            fs.WriteLine("<img border='1' src='" & GUID & ".png' style='width:700px'>")
            fs.WriteLine("</td>")
            fs.WriteLine("</tr>")
            fs.WriteLine("</table>")

            fs.WriteLine("<h2>" & LanguageDataBase.GiveLine(3) & "</h2>")

            ' One displacement table is written per load combination. The loop index f is passed
            ' to GetDofDeformation as the combination index, so table order follows the
            ' LoadCombinations collection.
            For f = 0 To DesignCode.LoadCombinations.Count - 1
                Dim oLoadCase As clsLoadCombination = DesignCode.LoadCombinations.Item(f)

                fs.WriteLine("<h5>" & LanguageDataBase.GiveLine(4) & ": " & clsTextConversion.NameToHtml(oLoadCase.Name) & "</h5>")

                fs.WriteLine("<table>")
                fs.WriteLine("<tr>")
                ' The header order x, y, z, then ux, uy, uz, rx, ry, rz matches the coordinates
                ' followed by the DOF indices 0 to 5 read below.
                fs.WriteLine("<td class='header' style='width:100px'>" & LanguageDataBase.GiveLine(5) & "</td><td class='header'>x [m]</td><td class='header'>y [m]</td><td class='header'>z [m]</td><td class='header'>ux [mm]</td><td class='header'>uy [mm]</td><td class='header'>uz [mm]</td><td class='header'>rx [rad]</td><td class='header'>ry [rad]</td><td class='header'>rz [rad]</td>")
                fs.WriteLine("</tr>")

                ' Each combination scans all model elements again and keeps only nodes, so node
                ' rows appear in model element order.
                For Each oElement In oModel.Elements
                    If TypeOf oElement Is clsNode Then
                        Dim oNode As clsNode = oElement
                        ' Hidden nodes get no row, which keeps the table in step with what the
                        ' view shows.
                        If oNode.Visible = True Then
                            ' Translations are multiplied by 1000 to match the [mm] headers. For
                            ' example, 0.0123 becomes 12.3 and is printed as 12.30 by the 0.00
                            ' format.
                            Dim nDeformationX = oNode.GetDofDeformation(0, f) * 1000.0
                            Dim nDeformationY = oNode.GetDofDeformation(1, f) * 1000.0
                            Dim nDeformationZ = oNode.GetDofDeformation(2, f) * 1000.0
                            ' Rotations are written as read, without scaling, under the [rad]
                            ' headers, and with four decimals.
                            Dim nDofRX As Double = oNode.GetDofDeformation(3, f)
                            Dim nDofRY As Double = oNode.GetDofDeformation(4, f)
                            Dim nDofRZ As Double = oNode.GetDofDeformation(5, f)

                            fs.WriteLine("<tr>")
                            fs.WriteLine("<td>" & clsTextConversion.NameToHtml(oNode.Name) & "</td>")
                            ' Coordinates use three decimals. The decimal separator follows the
                            ' current culture because String.Format is given no culture.
                            fs.WriteLine("<td>" & String.Format("{0:0.000}", oNode.x) & "</td>")
                            fs.WriteLine("<td>" & String.Format("{0:0.000}", oNode.y) & "</td>")
                            fs.WriteLine("<td>" & String.Format("{0:0.000}", oNode.z) & "</td>")
                            fs.WriteLine("<td>" & String.Format("{0:0.00}", nDeformationX) & "</td>")
                            fs.WriteLine("<td>" & String.Format("{0:0.00}", nDeformationY) & "</td>")
                            fs.WriteLine("<td>" & String.Format("{0:0.00}", nDeformationZ) & "</td>")
                            fs.WriteLine("<td>" & String.Format("{0:0.0000}", nDofRX) & "</td>")
                            fs.WriteLine("<td>" & String.Format("{0:0.0000}", nDofRY) & "</td>")
                            fs.WriteLine("<td>" & String.Format("{0:0.0000}", nDofRZ) & "</td>")
                            fs.WriteLine("</tr>")
                        End If
                    End If
                Next
                fs.WriteLine("</table>")
            Next

            fs.WriteLine("<h2>" & LanguageDataBase.GiveLine(11) & "</h2>")

            fs.WriteLine("<h5>" & LanguageDataBase.GiveLine(12) & "</h5>")
            fs.WriteLine("<table>")
            fs.WriteLine("<tr>")
            ' One shared table lists every beam-type element with its name, end node names,
            ' material, rotation and section.
            fs.WriteLine("<td class='header' style='width:100px'>" & LanguageDataBase.GiveLine(5) & "</td><td class='header'>" & LanguageDataBase.GiveLine(6) & "</td><td class='header'>" & LanguageDataBase.GiveLine(7) & "</td><td class='header'>" & LanguageDataBase.GiveLine(8) & "</td><td class='header'>" & LanguageDataBase.GiveLine(9) & "</td><td class='header'>" & LanguageDataBase.GiveLine(10) & "</td>")
            fs.WriteLine("</tr>")
            For Each oElement In oModel.Elements
                ' Select Case True runs the first Case whose expression is True, so the four
                ' TypeOf tests act as an OR over the beam types. Any other element falls through
                ' with no row.
                Select Case True
                    Case TypeOf oElement Is clsBeam, TypeOf oElement Is clsBeamConcrete, TypeOf oElement Is clsBeamSteel, TypeOf oElement Is clsBeamTimber
                        Dim oMember As clsMember = oElement
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(oMember.Name) & "</td>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(oMember.StartNode.Name) & "</td>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(oMember.EndNode.Name) & "</td>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(oMember.Material.Name) & "</td>")
                        ' The angle is converted to degrees and concatenated without a format, so
                        ' the default ToString of the result is printed.
                        fs.WriteLine("<td>" & clsMath.RadiansToDegrees(oMember.RotationAngle) & "</td>")
                        fs.WriteLine("<td>" & oMember.Section.Name & "</td>")
                        fs.WriteLine("</tr>")
                End Select
            Next
            fs.WriteLine("</table>")

            fs.WriteLine("<h5>" & LanguageDataBase.GiveLine(13) & "</h5>")
            ' nMembers counts beam-type elements in scan order and forms the index part of each
            ' graph image name. The Nth beam therefore always points to the files ending in
            ' memberN.
            Dim nMembers As Integer = 0
            For Each oElement In oModel.Elements
                Select Case True
                    Case TypeOf oElement Is clsBeam, TypeOf oElement Is clsBeamConcrete, TypeOf oElement Is clsBeamSteel, TypeOf oElement Is clsBeamTimber
                        Dim oMember As clsBeam = oElement

                        fs.WriteLine("<table>")
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td><h5>" & LanguageDataBase.GiveLine(14) & ": " & clsTextConversion.NameToHtml(oMember.Name) & "</h5></td>")
                        fs.WriteLine("</tr>")
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & LanguageDataBase.GiveLine(15) & "</td>")
                        fs.WriteLine("</tr>")
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>")
                        ' Only the img references are written here; this method creates no graph
                        ' files. For GUID g and the first beam, the six names are g_member0_0.png
                        ' through g_member0_5.png, and each must exist beside the HTML file to
                        ' appear.
                        Dim szFileName = GUID & "_member" & nMembers & "_0.png"
                        fs.WriteLine("<img src='" & szFileName & "'>")
                        fs.WriteLine("</td>")
                        fs.WriteLine("</tr>")

                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & LanguageDataBase.GiveLine(16) & "</td>")
                        fs.WriteLine("</tr>")
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>")
                        szFileName = GUID & "_member" & nMembers & "_1.png"
                        fs.WriteLine("<img src='" & szFileName & "'>")
                        fs.WriteLine("</td>")
                        fs.WriteLine("</tr>")

                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & LanguageDataBase.GiveLine(17) & "</td>")
                        fs.WriteLine("</tr>")
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>")
                        szFileName = GUID & "_member" & nMembers & "_2.png"
                        fs.WriteLine("<img src='" & szFileName & "'>")
                        fs.WriteLine("</td>")
                        fs.WriteLine("</tr>")

                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & LanguageDataBase.GiveLine(18) & "</td>")
                        fs.WriteLine("</tr>")
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>")
                        szFileName = GUID & "_member" & nMembers & "_3.png"
                        fs.WriteLine("<img src='" & szFileName & "'>")
                        fs.WriteLine("</td>")
                        fs.WriteLine("</tr>")

                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & LanguageDataBase.GiveLine(19) & "</td>")
                        fs.WriteLine("</tr>")
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>")
                        szFileName = GUID & "_member" & nMembers & "_4.png"
                        fs.WriteLine("<img src='" & szFileName & "'>")
                        fs.WriteLine("</td>")
                        fs.WriteLine("</tr>")

                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & LanguageDataBase.GiveLine(20) & "</td>")
                        fs.WriteLine("</tr>")
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>")
                        szFileName = GUID & "_member" & nMembers & "_5.png"
                        fs.WriteLine("<img src='" & szFileName & "'>")
                        fs.WriteLine("</td>")
                        fs.WriteLine("</tr>")

                        fs.WriteLine("</table>")

                        ' The counter advances only inside the beam case, so non-beam elements
                        ' leave no gaps in the numbering.
                        nMembers += 1
                End Select
            Next


            fs.WriteLine("<h2>" & LanguageDataBase.GiveLine(21) & "</h2>")
            ' The reactions section loops over the same load combinations, and l selects the
            ' combination passed to GetReactionForce.
            For l = 0 To DesignCode.LoadCombinations.Count - 1
                Dim oLoadCase As clsLoadCombination = DesignCode.LoadCombinations.Item(l)

                fs.WriteLine("<h5>" & LanguageDataBase.GiveLine(4) & ": " & clsTextConversion.NameToHtml(oLoadCase.Name) & "</h5>")

                fs.WriteLine("<table>")
                fs.WriteLine("<tr>")
                ' There are two leading columns for support and node, then six columns for DOF 0
                ' to 5. The fixity row and the reaction row below both fill these six columns in
                ' that order.
                fs.WriteLine("<td class='header' style='width:100px'>" & LanguageDataBase.GiveLine(5) & "</td><td class='header'>" & LanguageDataBase.GiveLine(22) & "</td><td class='header'>ux<br>[kN]</td><td class='header'>uy<br>[kN]</td><td class='header'>uz<br>[kN]</td><td class='header'>rx<br>[kNm]</td><td class='header'>ry<br>[kNm]</td><td class='header'>rz<br>[kNm]</td>")
                fs.WriteLine("</tr>")

                For Each oElement In oModel.Elements
                    If TypeOf oElement Is clsSupport Then
                        Dim oSupport As clsSupport = oElement
                        ' The node name comes from the support's TargetNode and is printed in the
                        ' second column beside the support name.
                        Dim oNode As clsNode = oSupport.TargetNode

                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(oSupport.Name) & "</td>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(oNode.Name) & "</td>")
                        ' Each DOF prints Fixed or Pinned from GetDofFixed. These words are fixed
                        ' English strings, not entries from the language database.
                        fs.WriteLine("<td>" & GetReleaseNameWithBoolean(oSupport.GetDofFixed(0)) & "</td>")
                        fs.WriteLine("<td>" & GetReleaseNameWithBoolean(oSupport.GetDofFixed(1)) & "</td>")
                        fs.WriteLine("<td>" & GetReleaseNameWithBoolean(oSupport.GetDofFixed(2)) & "</td>")
                        fs.WriteLine("<td>" & GetReleaseNameWithBoolean(oSupport.GetDofFixed(3)) & "</td>")
                        fs.WriteLine("<td>" & GetReleaseNameWithBoolean(oSupport.GetDofFixed(4)) & "</td>")
                        fs.WriteLine("<td>" & GetReleaseNameWithBoolean(oSupport.GetDofFixed(5)) & "</td>")
                        fs.WriteLine("</tr>")


                        ' A second row per support holds the reaction values. The empty two-column
                        ' cell lines them up under the DOF columns of the fixity row.
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td colspan='2'></td>")
                        ' Reactions are divided by 1000 to match the kN and kNm headers. For
                        ' example, 12500 becomes 12.5 and is printed as 12.500.
                        Dim nDofX As Double = oSupport.GetReactionForce(0, l) / 1000.0
                        Dim nDofY As Double = oSupport.GetReactionForce(1, l) / 1000.0
                        Dim nDofZ As Double = oSupport.GetReactionForce(2, l) / 1000.0
                        Dim nDofRX As Double = oSupport.GetReactionForce(3, l) / 1000.0
                        Dim nDofRY As Double = oSupport.GetReactionForce(4, l) / 1000.0
                        Dim nDofRZ As Double = oSupport.GetReactionForce(5, l) / 1000.0

                        fs.WriteLine("<td>" & String.Format("{0:0.000}", nDofX) & "</td>")
                        fs.WriteLine("<td>" & String.Format("{0:0.000}", nDofY) & "</td>")
                        fs.WriteLine("<td>" & String.Format("{0:0.000}", nDofZ) & "</td>")
                        fs.WriteLine("<td>" & String.Format("{0:0.000}", nDofRX) & "</td>")
                        fs.WriteLine("<td>" & String.Format("{0:0.000}", nDofRY) & "</td>")
                        fs.WriteLine("<td>" & String.Format("{0:0.000}", nDofRZ) & "</td>")
                        fs.WriteLine("</tr>")
                    End If
                Next
                fs.WriteLine("</table>")
            Next


            fs.WriteLine("<h2>" & LanguageDataBase.GiveLine(23) & "</h2>")

            ' Both counters are filled before any load table is written, so each load table and
            ' its header appear only when at least one matching load exists.
            Dim nParts As Integer = 0
            Dim nTrapLoad As Integer = 0

            For Each oElement In oModel.Elements
                Select Case True
                    ' The first Case counts nodal loads and forces on members together in nParts,
                    ' and trapezoidal loads are counted separately in nTrapLoad.
                    Case (TypeOf oElement Is clsNodalLoad) Or (TypeOf oElement Is clsForceOnMember) : nParts += 1
                    Case TypeOf oElement Is clsContinuousTrapezoidalLoad : nTrapLoad += 1
                End Select
            Next

            ' With no loads of any counted kind, a single caption is written as bare text without
            ' a surrounding element.
            If nParts = 0 And nTrapLoad = 0 Then
                fs.WriteLine(LanguageDataBase.GiveLine(24))
            End If

            If nParts > 0 Then
                fs.WriteLine("<h4>" & LanguageDataBase.GiveLine(25) & "</h4>")
                fs.WriteLine("<table>")
                fs.WriteLine("<tr>")
                fs.WriteLine("<td class='header' style='width:100px'>" & LanguageDataBase.GiveLine(5) & "</td><td class='header'>" & LanguageDataBase.GiveLine(2) & "</td><td class='header'>Fx [kN]</td><td class='header'>Fy [kN]</td><td class='header'>Fz [kN]</td><td class='header'>Mx [kNm]</td><td class='header'>My [kNm]</td><td class='header'>Mz [kNm]</td>")
                fs.WriteLine("</tr>")

                For Each oElement In oModel.Elements
                    ' The row filter compares the exact runtime type name, while the count above
                    ' uses TypeOf, which also matches types derived from these classes.
                    If oElement.GetType.Name = "clsNodalLoad" Then
                        Dim oLoad As clsNodalLoad = oElement
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(oLoad.Name) & "</td>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(CType(oLoad, clsPointLoad).TargetNode.Name) & "</td>")
                        ' Components are divided by 1000 and concatenated with no format, so the
                        ' printed digits are the default ToString of the Double. For example, 1500
                        ' becomes 1.5, or 1,5 under a comma culture.
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(0) / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(1) / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(2) / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(3) / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(4) / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(5) / 1000.0 & "</td>")
                        fs.WriteLine("</tr>")
                    End If

                    ' Forces on members use the same six component columns, but the second column
                    ' shows the target member name instead of a node.
                    If oElement.GetType.Name = "clsForceOnMember" Then
                        Dim oLoad As clsForceOnMember = oElement
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(oLoad.Name) & "</td>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(CType(oLoad, clsLoad).TargetMember.Name) & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(0) / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(1) / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(2) / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(3) / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(4) / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & CType(oLoad, clsPointLoad).GetComponent(5) / 1000.0 & "</td>")
                        fs.WriteLine("</tr>")
                    End If
                Next
                fs.WriteLine("</table>")
            End If

            ' Trapezoidal loads get their own table, with start and end intensities per axis and a
            ' projected flag.
            If nTrapLoad > 0 Then
                fs.WriteLine("<h4>" & LanguageDataBase.GiveLine(26) & "</h4>")
                fs.WriteLine("<table>")
                fs.WriteLine("<tr>")
                fs.WriteLine("<td class='header' style='width:100px'>" & LanguageDataBase.GiveLine(5) & "</td><td class='header'>" & LanguageDataBase.GiveLine(2) & "</td><td class='header'>qx [kN/m]</td><td class='header'>qy [kN/m]</td><td class='header'>qz [kN/m]</td><td class='header'>" & LanguageDataBase.GiveLine(27) & "</td>")
                fs.WriteLine("</tr>")

                For Each oElement In oModel.Elements
                    If oElement.GetType.Name = "clsContinuousTrapezoidalLoad" Then
                        Dim oLoad As clsContinuousTrapezoidalLoad = oElement
                        fs.WriteLine("<tr>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(oLoad.Name) & "</td>")
                        fs.WriteLine("<td>" & clsTextConversion.NameToHtml(CType(oLoad, clsLoad).TargetMember.Name) & "</td>")
                        ' Each axis cell shows the start and end values divided by 1000 and joined
                        ' by a slash. For example, 2000 and 5000 print as 2 / 5 under kN/m.
                        fs.WriteLine("<td>" & oLoad.XLoadStart / 1000.0 & " / " & oLoad.XLoadEnd / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & oLoad.YLoadStart / 1000.0 & " / " & oLoad.YLoadEnd / 1000.0 & "</td>")
                        fs.WriteLine("<td>" & oLoad.ZLoadStart / 1000.0 & " / " & oLoad.ZLoadEnd / 1000.0 & "</td>")
                        ' Boolean.ToString prints True or False, not a translated word.
                        fs.WriteLine("<td>" & CType(oLoad, clsContinuousLoad).IsProjectedLoad.ToString & "</td>")
                        fs.WriteLine("</tr>")
                    End If
                Next
                fs.WriteLine("</table>")
            End If

            '------------------------------------------------------------------------------------------------------------------------
            fs.WriteLine("<br /><br /><hr />")
            ' The footer year is taken from the current date each time a report is written.
            fs.WriteLine("<div class='pagefooter'>Jigi - Copyright " & Date.Today.Year & " &copy; - AlsaDex  </div>")
            fs.WriteLine("</body>")
            fs.WriteLine("</html>")
        End Using
    End Sub

    ''' <summary>
    ''' Removes temporary report files
    ''' </summary>
    Private Sub RemoveReportFiles()
        ' Every file directly in _sReportFolder is listed once up front and deleted in turn.
        ' Subfolders and their contents are not touched.
        Try
            Dim allfiles() As String
            allfiles = Directory.GetFiles(_sReportFolder)

            Dim nFilesDeleted As Integer = 0

            Dim frmProgress As New frmProgressBar
            frmProgress.MinValue = 0
            ' The bar's maximum equals the file count, so it reaches full exactly when the last
            ' listed file is deleted. An empty folder gives 0 to 0 and no loop passes.
            frmProgress.MaxValue = allfiles.Length
            frmProgress.CurrentValue = 0
            frmProgress.Show()
            frmProgress.Refresh()

            ' The progress value is set after each delete, and Refresh repaints the form while
            ' this loop keeps the calling thread busy.
            For Each fileitem In allfiles
                File.Delete(fileitem)
                nFilesDeleted += 1
                frmProgress.CurrentValue = nFilesDeleted
                frmProgress.Refresh()
            Next

            frmProgress.Close()
            frmProgress = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Create graph image and save it to hard drive
    ''' </summary>
    Public Sub CreateGraph(ByVal oBeam As clsBeam, ByVal nDof As Integer, ByVal szYAxisLabel As String, ByVal szXAxisLabel As String, ByVal szFileName As String)
        ' Each graph is a fixed 500 by 250 bitmap filled white first, so the saved PNG has an
        ' opaque background. The same size is passed to the drawing call below.
        Dim oBitmap As New Bitmap(500, 250)
        Dim oGraphics As Graphics = Graphics.FromImage(oBitmap)
        oGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Using oBrush As New SolidBrush(Color.White)
            oGraphics.FillRectangle(oBrush, New Rectangle(0, 0, 500, 250))
        End Using

        Dim bMM As Boolean = False
        ' bMM is True only when nDof is 4. For every other DOF, False is passed.
        If nDof = 4 Then bMM = True

        Dim DofGraph As New clsBeamStaticsGraph
        ' The drawing size must match the bitmap size above, or the graph would be clipped or
        ' leave blank margins.
        DofGraph.CreateBeamStaticsGraph(oGraphics, 500, 250, oBeam, nDof, szYAxisLabel, 0.001, bMM, -1)
        ' The PNG goes to szFileName exactly as given, and the graphics and bitmap are released
        ' only after the save.
        oBitmap.Save(szFileName, System.Drawing.Imaging.ImageFormat.Png)
        oGraphics.Dispose()
        oBitmap.Dispose()
    End Sub

    ''' <summary>
    ''' This defines the axis scale
    ''' </summary>
    Private Function GetAxisScale(ByVal nMaxValue As Double) As Double()
        Dim nMaxScale As Double = 0.0
        Dim nStepSize As Double = 0.0

        ' The first band whose upper bound exceeds nMaxValue sets the result. For example, 3.2
        ' fails the checks against 0.1, 0.5 and 1, then passes the check against 5 and returns {5,
        ' 0.5}. Zero or negative input lands in the first band. In every fixed band the step is
        ' one tenth of the maximum.
        If nMaxValue < 0.1 Then
            nMaxScale = 0.1 'Max scale is 10 cm
            nStepSize = 0.01 'Step scale is 1 cm
        ElseIf nMaxValue < 0.5 Then
            nMaxScale = 0.5 'Max scale is 50 cm
            nStepSize = 0.05 'Step scale is 5 cm
        ElseIf nMaxValue < 1 Then
            nMaxScale = 1 'Max scale is 1 m
            nStepSize = 0.1 'Step scale is 0.1 m
        ElseIf nMaxValue < 5 Then
            nMaxScale = 5 'Max scale is 5 m
            nStepSize = 0.5 'Step scale is 0.5 m
        ElseIf nMaxValue < 10 Then
            nMaxScale = 10 'Max scale is 10 m
            nStepSize = 1 'Step scale is 1 m
        ElseIf nMaxValue < 50 Then
            nMaxScale = 50 'Max scale is 50 m
            nStepSize = 5 'Step scale is 5 m
        ElseIf nMaxValue < 100 Then
            nMaxScale = 100 'Max scale is 100 m
            nStepSize = 10 'Step scale is 10 m
        ElseIf nMaxValue < 500 Then
            nMaxScale = 500 'Max scale is 500 m
            nStepSize = 50 'Step scale is 50 m
        ElseIf nMaxValue < 1000 Then
            nMaxScale = 1000 'Max scale is 1 000 m
            nStepSize = 100 'Step scale is 100 m
        ElseIf nMaxValue < 5000 Then
            nMaxScale = 5000 'Max scale is 5 000 m
            nStepSize = 500 'Step scale is 500 m
        ElseIf nMaxValue < 10000 Then
            nMaxScale = 10000 'Max scale is 10 000 m
            nStepSize = 1000 'Step scale is 1 000 m
        ElseIf nMaxValue < 50000 Then
            nMaxScale = 50000 'Max scale is 50 000 m
            nStepSize = 5000 'Step scale is 5 000 m
        ElseIf nMaxValue < 100000 Then
            nMaxScale = 100000 'Max scale is 100 000 m
            nStepSize = 10000 'Step scale is 10 000 m
        ElseIf nMaxValue < 500000 Then
            nMaxScale = 500000 'Max scale is 500 000 m
            nStepSize = 50000 'Step scale is 50 000 m
        ElseIf nMaxValue < 1000000 Then
            nMaxScale = 1000000 'Max scale is 1 000 000 m
            nStepSize = 100000 'Step scale is 100 000 m
        ElseIf nMaxValue < 5000000 Then
            nMaxScale = 5000000 'Max scale is 5 000 000 m
            nStepSize = 500000 'Step scale is 500 000 m
        ElseIf nMaxValue < 10000000 Then
            nMaxScale = 10000000 'Max scale is 10 000 000 m
            nStepSize = 1000000 'Step scale is 1 000 000 m
        ElseIf nMaxValue < 100000000 Then
            nMaxScale = 100000000 'Max scale is 100 000 000 m
            nStepSize = 10000000 'Step scale is 10 000 000 m
        ElseIf nMaxValue >= 100000000 Then
            nMaxScale = nMaxValue * 1.1 'Max scale is value
            nStepSize = nMaxValue / 10.0 'Step scale is value / 10
        End If

        ' The result is an array: index 0 holds the axis maximum and index 1 the step size.
        Return {nMaxScale, nStepSize}
    End Function

    ''' <summary>
    ''' This returns a string that represents the release state of a dof
    ''' </summary>
    Private Function GetReleaseNameWithBoolean(ByVal bState As Boolean) As String
        Dim szText As String

        ' True maps to Fixed and anything else to Pinned.
        If bState = True Then
            szText = "Fixed"
        Else
            szText = "Pinned"
        End If

        Return szText
    End Function


    ''' <summary>
    ''' Formats a whole number as a decimal number with the given count of decimal places
    ''' </summary>
    ''' <param name="nNumber">Number that will be formatted</param>
    ''' <param name="nDecimals">Number of sizes after the decimals</param>
    Private Function SetDecimalPlace(ByVal nNumber As Integer, ByVal nDecimals As Integer) As String
        Dim szReturnValue As String

        Dim szDecimalPoint As String
        ' The separator is found by converting 1.1 with the current culture, so the output uses a
        ' comma wherever that culture does.
        If CStr(1.1).Contains(",") Then
            szDecimalPoint = ","
        Else
            szDecimalPoint = "."
        End If


        Dim szNumber As String = CStr(nNumber)
        Dim szWorkNumber As String = ""
        Dim nDecimalSpot As Integer = 0


        Dim bNegative As Boolean = False
        ' The sign is recorded and then stripped, so the digit work below sees only digits. The
        ' sign is put back in front at the end of either branch.
        If szNumber.StartsWith("-") Then bNegative = True

        szNumber = szNumber.Replace("-", "")

        ' When there are no more digits than decimals, the digits are left-padded with zeros after
        ' 0 and the separator. For example, 5 with 3 decimals gives 2 zeros and 0.005, and -7 with
        ' 2 decimals gives -0.07.
        If nDecimals >= szNumber.Length Then
            Dim nMakeZeros As Integer = nDecimals - szNumber.Length
            Dim szZeros As String = ReturnZeros(nMakeZeros)
            szReturnValue = "0" & szDecimalPoint & szZeros & szNumber
            If bNegative Then szReturnValue = "-" & szReturnValue
        Else
            ' Digits are copied from the right, and nDecimalSpot counts how many have been placed.
            ' The separator goes in front of the placed digits once that count equals nDecimals.
            ' For example, 12345 with 2 decimals builds 5, then 45, then 3.45, and finally 123.45.
            For n = szNumber.Length - 1 To 0 Step -1
                Dim szCopy As String = szNumber.Substring(n, 1)
                If nDecimalSpot = nDecimals Then
                    szWorkNumber = szCopy & szDecimalPoint & szWorkNumber
                Else
                    szWorkNumber = szCopy & szWorkNumber
                End If
                nDecimalSpot += 1
            Next
            If bNegative Then szWorkNumber = "-" & szWorkNumber

            'Ok, return value
            szReturnValue = szWorkNumber
        End If

        Return szReturnValue
    End Function

    ''' <summary>
    ''' Returns a string of zeros
    ''' </summary>
    Private Function ReturnZeros(ByVal nZeros As Integer) As String
        ' The loop runs nZeros times, so zero or a negative count returns an empty string.
        Dim szZeros As String = ""
        For i = 1 To nZeros
            szZeros = szZeros & "0"
        Next

        Return szZeros
    End Function

    ''' <summary>
    ''' Removes the item from the treeview
    ''' </summary>
    Private Sub RemoveToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Get the selected node
        Dim oSelectedNode As Object = SelectedNode
        ' The node is removed only when its runtime type name is exactly clsUITreeNode2DView. Any
        ' other node type leaves the tree unchanged.
        Select Case oSelectedNode.GetType.Name
            Case "clsUITreeNode2DView"
                'Remove the node from the treeview
                TreeView_ProjectExplorer.Nodes.Remove(oSelectedNode)
        End Select
    End Sub

    ''' <summary>
    ''' Initializes a steel memember adding user process
    ''' </summary>
    Private Sub SteelMemberToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SteelMemberToolStripMenuItemAddSteelMember.Click
        ' A form that is already visible is left as it is; otherwise it is shown directly on the
        ' calling thread.
        If ofrmAddMember.Visible = True Then Exit Sub

        ofrmAddMember.Show()
    End Sub

    ''' <summary>
    ''' Initializes a concrete memember adding user process
    ''' </summary>
    Private Sub ConcreteMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ofrmAddMember.Visible = True Then Exit Sub

        ' The member type is set on the form before the worker starts, so RequestAddNewMember runs
        ' with the concrete setting. IsBackground lets the process exit without waiting for this
        ' thread.
        ofrmAddMember.MemberType = frmAddMember.MemberTypes.Concrete
        Dim thdDoWork As New Threading.Thread(AddressOf RequestAddNewMember)
        thdDoWork.IsBackground = True
        thdDoWork.Name = "AddMember"
        thdDoWork.Start()
    End Sub

    ''' <summary>
    ''' Initializes a timber memember adding user process
    ''' </summary>
    Private Sub TimberMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ofrmAddMember.Visible = True Then Exit Sub

        ' This handler matches the concrete one except that it sets the timber type before
        ' starting RequestAddNewMember on a background thread.
        ofrmAddMember.MemberType = frmAddMember.MemberTypes.Timber
        Dim thdDoWork As New Threading.Thread(AddressOf RequestAddNewMember)
        thdDoWork.IsBackground = True
        thdDoWork.Name = "AddMember"
        thdDoWork.Start()
    End Sub

End Class
