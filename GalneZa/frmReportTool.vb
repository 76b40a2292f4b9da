' Builds a set of HTML reports from a structural model and shows them in an embedded report viewer
' next to a selection table. On load the form writes a summary page, a material list, one statics
' page per beam or footing, and a page that joins all statics pages, all into the report folder.
' It then fills the table with an "All" row and one row per result entry. The table calls back
' with a row name and report kind, or with a set of chosen reports, and the form points the viewer
' at the matching file or at a newly joined file. The model, result dictionary, design code,
' language databases, UI control, GUID and report folder are shared by every writer and must be
' set before the form loads.
Imports JalmeTra
Imports BrimevioFileIO
Imports System.IO
Imports ZenneVan

''' <summary>
''' Callers construct the form with a model and assign ReportFolder, GUID, ReportFiles, DesignCode,
''' LDBSummary, LDBStatics and oUIControl before it loads. StaticsReportFile, DetailedReportFile and
''' SimpleReportFile are only read by the form, never assigned by it. The summary, material list,
''' statics dictionary and all-statics paths are overwritten during load.
''' </summary>
Public Class frmReportTool
    ''' <summary>
    ''' Model passed to the constructor; every report writer walks its Elements collection and picks
    ''' items by type, so rows appear in model order.
    ''' </summary>
    Private oModel As clsModel
    ''' <summary>
    ''' Prefix for the summary file, material list file, model picture and graph image names; the
    ''' GUID property and the graph code read this same field.
    ''' </summary>
    Private _GUID As String = ""


    ''' <summary>
    ''' Language database for the summary and the material list; its GiveLine numbers select
    ''' headings and column titles, so it must be assigned before load.
    ''' </summary>
    Public LDBSummary As LanguageDataBase
    Public LDBStatics As LanguageDataBase


    ''' <summary>
    ''' Only stores the model; no file is written and no table row exists until the Load event runs.
    ''' </summary>
    Public Sub New(ByRef Model As clsModel)
        MyBase.New()

        InitializeComponent()

        oModel = Model
    End Sub

#Region "Properties"
    Public Property GUID() As String
        Get
            Return Me._GUID
        End Get
        Set(ByVal Value As String)
            Me._GUID = Value
        End Set
    End Property

    Private _sHTMLFile As String = ""
    ''' <summary>
    ''' Held for the caller; the viewer's file is always set through ReportControl1 directly.
    ''' </summary>
    Public Property HTMLFile() As String
        Get
            Return _sHTMLFile
        End Get
        Set(ByVal Value As String)
            _sHTMLFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigned by CreateSummaryReport during load, so a value set by the caller beforehand is
    ''' replaced by "&lt;folder&gt;\&lt;GUID&gt;_summary.html".
    ''' </summary>
    Private _SummaryReportFile As String = ""
    Public Property SummaryReportFile() As String
        Get
            Return _SummaryReportFile
        End Get
        Set(ByVal Value As String)
            _SummaryReportFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Shown for the "Statics" general report and read by ShowReports; the form never assigns it,
    ''' so the caller must supply an existing file before that report is chosen.
    ''' </summary>
    Private _StaticsReportFile As String = ""
    Public Property StaticsReportFile() As String
        Get
            Return _StaticsReportFile
        End Get
        Set(ByVal Value As String)
            _StaticsReportFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Shown when the "All" row is selected with the "Full" kind; supplied by the caller.
    ''' </summary>
    Private _DetailedReportFile As String = ""
    Public Property DetailedReportFile() As String
        Get
            Return _DetailedReportFile
        End Get
        Set(ByVal Value As String)
            _DetailedReportFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Shown when the "All" row is selected with the "Simple" kind; supplied by the caller.
    ''' </summary>
    Private _SimpleReportFile As String = ""
    Public Property SimpleReportFile() As String
        Get
            Return _SimpleReportFile
        End Get
        Set(ByVal Value As String)
            _SimpleReportFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaced during load with "&lt;folder&gt;\&lt;GUID&gt;_materiallist.html".
    ''' </summary>
    Private _MaterialListFile As String = ""
    Public Property MaterialListFile() As String
        Get
            Return _MaterialListFile
        End Get
        Set(ByVal Value As String)
            _MaterialListFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaced during load by CreateStaticsAllReport with a new GUID-named file, so each load
    ''' leaves a separate joined file in the folder.
    ''' </summary>
    Private _StaticsAllFile As String = ""
    Public Property StaticsAllFile() As String
        Get
            Return _StaticsAllFile
        End Get
        Set(ByVal Value As String)
            _StaticsAllFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Results keyed by member or footing name. Ratio, Design, Direction and Combination feed the
    ''' summary; ReportPath and SimpleReportPath are the files shown or joined. It has no initial
    ''' value and load iterates it, so it must be assigned first.
    ''' </summary>
    Private _colReportFiles As Dictionary(Of String, ReportInformation)
    Friend Property ReportFiles() As Dictionary(Of String, ReportInformation)
        Get
            Return _colReportFiles
        End Get
        Set(ByVal Value As Dictionary(Of String, ReportInformation))
            _colReportFiles = Value
        End Set
    End Property

    ''' <summary>
    ''' CreateBeamStaticsReports replaces this with a new dictionary at load, so anything assigned
    ''' beforehand is discarded; afterwards it maps a name to its statics page path.
    ''' </summary>
    Private _StaticsReportFiles As Dictionary(Of String, String)
    Public Property StaticsReportFiles() As Dictionary(Of String, String)
        Get
            Return _StaticsReportFiles
        End Get
        Set(ByVal Value As Dictionary(Of String, String))
            _StaticsReportFiles = Value
        End Set
    End Property

    ''' <summary>
    ''' Index i in LoadCombinations is paired with the combination index passed to GetReactionForce
    ''' and GetDofDeformation, so the code and the analysis results must list the same combinations
    ''' in the same order.
    ''' </summary>
    Private _oDesignCode As New DesignCode
    Public Property DesignCode() As DesignCode
        Get
            Return _oDesignCode
        End Get
        Set(ByVal Value As DesignCode)
            _oDesignCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Copied into the table only in the Load handler; changing it after load does not reach the
    ''' table.
    ''' </summary>
    Private _bLicense As Boolean = False
    Public Property License() As Boolean
        Get
            Return _bLicense
        End Get
        Set(ByVal Value As Boolean)
            _bLicense = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by ShowReports to the latest joined file, so a caller can pick it up after the user
    ''' selects several reports.
    ''' </summary>
    Private _PrintReportFile As String = ""
    Public Property PrintReportFile() As String
        Get
            Return _PrintReportFile
        End Get
        Set(ByVal Value As String)
            _PrintReportFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Every generated file is written here and the summary's picture path is built from it;
    ''' StreamWriter throws if the folder does not exist.
    ''' </summary>
    Private _sReportFolder As String = ""
    Public Property ReportFolder() As String
        Get
            Return _sReportFolder
        End Get
        Set(ByVal value As String)
            _sReportFolder = value
        End Set
    End Property

    ''' <summary>
    ''' Supplies the language for the window title and CreateGraph for the member graphs, and is
    ''' handed to the table; it must be set before load.
    ''' </summary>
    Private _oUIControl As StaticsUI
    Public Property oUIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Single table instance created with the form; its callbacks are the only way user selections
    ''' reach this form.
    ''' </summary>
    Private Table As New ReportTable
    ''' <summary>
    ''' Order matters: the table gets its license and UI control first, the start page is shown,
    ''' every report file is written, and only then are rows built and callbacks wired. No selection
    ''' can therefore point at a file that has not been written yet.
    ''' </summary>
    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Table.License = License
        Table.oUIControl = Me.oUIControl

        ' The start page from the application folder fills the viewer until a row is chosen.
        Me.ReportControl1.HTMLFile = System.Windows.Forms.Application.StartupPath & "\Startpage.html"

        'Create the default reports
        CreateGeneralReports()
        'Create Member reports
        CreateMemberReports()


        'Update the table after loading reportfiles
        Me.SplitContainerMain.Panel1.Controls.Add(Table)
        ' The size is set from the panel minus a 6-pixel margin before Fill docking takes over the
        ' layout.
        Table.Height = Me.SplitContainerMain.Panel1.Height - 6
        Table.Width = Me.SplitContainerMain.Panel1.Width - 6
        Table.Dock = DockStyle.Fill

        ' The table calls these with a row name and a kind ("Full", "Simple" or "Statics"), with a
        ' general report caption, or with a ReportsToShow object.
        Table.SelectBeamFunction = AddressOf SelectBeamReport
        Table.SelectReportFunction = AddressOf SelectGeneralReport
        Table.SelectMultipleReportsFunction = AddressOf ShowReports

        ' Clearing the selection keeps the start page in view, so no report appears chosen before
        ' the user picks one.
        Table.DeselectRows()

        ' Runs last, once the table is in place, and sets only the window title.
        UpdateLanguage()
    End Sub

    ''' <summary>
    ''' CreateStaticsAllReport must run after CreateBeamStaticsReports, which builds the dictionary
    ''' it reads, and before AddHTMLTags, so the joined file receives bare fragments; in the reverse
    ''' order every member page inside it would carry its own html and body wrapper.
    ''' </summary>
    Private Sub CreateGeneralReports()
        ' The table loads its general rows before the files exist; the paths are needed only once
        ' a row is selected.
        Table.LoadGeneralReports()

        'Create the summary report page and write to the file
        CreateSummaryReport()
        'Create the material list
        CreateMaterialList()
        'Create the statics reports for beams
        CreateBeamStaticsReports()

        'create AllmembersReport
        CreateStaticsAllReport()

        'Add needed HTML tags to all reportfiles
        AddHTMLTags(_StaticsReportFiles)
    End Sub

    Private Sub UpdateLanguage()
        Me.Text = oUIControl.oLanguage.GiveLine(910)
    End Sub

    ''' <summary>
    ''' Rows are added after Format: the "All" row first with ratio 0, then one per result entry in
    ''' the order the dictionary enumerates.
    ''' </summary>
    Private Sub CreateMemberReports()
        Table.Format()

        ' SelectBeamReport treats this exact name as the model-wide row, so a member actually
        ' named "All" opens the model-wide files instead of its own.
        Table.AddBeam("All", 0)

        'Add the reports to the table
        For Each Pair As KeyValuePair(Of String, ReportInformation) In _colReportFiles
            Table.AddBeam(Pair.Key, Pair.Value.Ratio)
        Next

        ReportControl1.Update()

    End Sub

    ''' <summary>
    ''' Picks the viewer file for a table row. For "All" the model-wide files are used. For any
    ''' other name, "Statics" comes from the statics dictionary, and "Full" or "Simple" come from
    ''' the result entry. An unknown name or kind leaves the current file in place, though Update
    ''' still runs.
    ''' </summary>
    Private Sub SelectBeamReport(ByVal oObject As Object, ByVal Report As String)
        ' The Object argument is compared with the string by late binding, so the table must pass
        ' the row name as text.
        If oObject = "All" Then
            If Report = "Full" Then
                ReportControl1.HTMLFile = DetailedReportFile
            ElseIf Report = "Simple" Then
                ReportControl1.HTMLFile = SimpleReportFile
            ElseIf Report = "Statics" Then
                ReportControl1.HTMLFile = StaticsAllFile
            End If

            ReportControl1.Update()
        Else
            If Report = "Statics" Then
                ' Footing entries are stored under their HTML-converted name and beam entries
                ' under the plain name, so the name from the table must match that form for the
                ' lookup to succeed.
                If StaticsReportFiles.ContainsKey(oObject) Then
                    ReportControl1.HTMLFile = StaticsReportFiles(oObject)
                End If
            Else
                ' Scanning all pairs gives the same result as a key lookup because dictionary keys
                ' are unique, so at most one pair matches.
                For Each Pair As KeyValuePair(Of String, ReportInformation) In _colReportFiles
                    If Pair.Key = oObject Then
                        'Give the line that specifies the filename to be used
                        If Report = "Full" Then
                            ReportControl1.HTMLFile = Pair.Value.ReportPath
                        ElseIf Report = "Simple" Then
                            ReportControl1.HTMLFile = Pair.Value.SimpleReportPath
                        End If
                    End If
                Next

            End If
            ReportControl1.Update()
        End If
    End Sub

    ''' <summary>
    ''' Matches the three fixed captions the table sends; any other caption keeps the current file,
    ''' and Update runs either way.
    ''' </summary>
    Private Sub SelectGeneralReport(ByVal oObject As Object)
        Select Case oObject
            Case "Summary"
                ReportControl1.HTMLFile = Me._SummaryReportFile
            Case "Material list"
                ReportControl1.HTMLFile = Me._MaterialListFile
            Case "Statics"
                ReportControl1.HTMLFile = Me._StaticsReportFile
        End Select
        ReportControl1.Update()
    End Sub

    ''' <summary>
    ''' Writes the model summary to a new file in one pass: picture, visible node coordinates, a
    ''' member table joined with utilization results by name, load tables, a reaction envelope per
    ''' support and a displacement envelope per visible node. Each section walks oModel.Elements
    ''' again, so rows appear in model order.
    ''' </summary>
    Private Sub CreateSummaryReport()
        'Määritetään dataan liittyviä asioita
        _SummaryReportFile = IO.Path.Combine(_sReportFolder, GUID & "_summary.html")

        'Get the resources path
        Dim sRelPath As String = BrimevioFileIO.clsPaths.GetResourcesPath
        ' Guarantees a separator before "Report", e.g. "C:\App\Res" becomes "C:\App\Res\".
        If Not sRelPath.EndsWith("\") Then sRelPath &= "\"

        Dim sCSS As String = "file:///" & sRelPath & "Report\report.css"
        sCSS = sCSS.Replace("\", "/")
        sCSS = sCSS.Replace(" ", "%20")


        'määritetään kieleen liittyviä asioita
        Dim LDB As LanguageDataBase
        LDB = LDBSummary

        'Haetaan tulostiedostoa varten laskelmatulokset
        Using oWriter As New StreamWriter(_SummaryReportFile)
            oWriter.WriteLine("<html>")
            oWriter.WriteLine("<head>")
            oWriter.WriteLine("<link href='" & sCSS & "' rel='stylesheet' type='text/css'>")
            oWriter.WriteLine("</head>")
            oWriter.WriteLine("<body class='general'>")
            oWriter.WriteLine("<h1>" & LDB.GiveLine(1) & "</h1><br/>")
            ' The picture is expected as "<GUID>.png" in the report folder. It is produced
            ' elsewhere and referenced by plain path, not as a file URI.
            oWriter.WriteLine("<img border='1' src='" & _sReportFolder & "\" & GUID & ".png' class='modelpic'>")
            oWriter.WriteLine("<h3>" & LDB.GiveLine(3) & "</h3>")
            oWriter.WriteLine("<table>")
            oWriter.WriteLine("<tr>")
            oWriter.WriteLine("<td class='header'>" & LDB.GiveLine(5) & "</td><td class='header'>X</td><td class='header'>Y</td><td class='header'>Z</td>")
            oWriter.WriteLine("</tr>")
            ' Hidden nodes are left out. Coordinates go through default string conversion, so the
            ' decimal separator follows the current culture.
            For Each oElement In oModel.Elements
                If TypeOf oElement Is clsNode Then
                    Dim oNode As clsNode = DirectCast(oElement, clsNode)
                    If oNode.Visible Then
                        oWriter.WriteLine("<tr>")
                        oWriter.WriteLine("<td>" & oNode.Name & "</td><td>" & oNode.x & "</td><td>" & oNode.y & "</td><td>" & oNode.z & "</td>")
                        oWriter.WriteLine("</tr>")
                    End If
                End If
            Next
            oWriter.WriteLine("</table>")
            oWriter.WriteLine("<h3>" & LDB.GiveLine(11) & "</h3>")
            oWriter.WriteLine("<h5>" & LDB.GiveLine(12) & "</h5>")
            oWriter.WriteLine("<table>")
            oWriter.WriteLine("<tr>")
            ' Ten header cells: name, material, rotation, section, start node, end node and four
            ' result columns, in the order the row writer below fills them.
            oWriter.WriteLine("<td class='smallheader' style='width:100px'>" & LDB.GiveLine(5) & "</td><td class='smallheader'>" & LDB.GiveLine(8) & "</td><td class='smallheader'>" & LDB.GiveLine(9) & "</td><td class='smallheader'>" & LDB.GiveLine(10) & "</td><td class='smallheader'>" & LDB.GiveLine(6) & "</td><td class='smallheader'>" & LDB.GiveLine(7) & "</td><td class='smallheader'>" & LDB.GiveLine(30) & "</td><td class='smallheader'>" & LDB.GiveLine(31) & "</td><td class='smallheader'>" & LDB.GiveLine(32) & "</td><td class='smallheader'>" & LDB.GiveLine(33) & "</td>")
            oWriter.WriteLine("</tr>")

            ''''''''''''''''''''''''''''

            For Each oObject In oModel.Elements
                Select Case True
                    ' Every type in this list is cast to clsMember, so each must derive from it;
                    ' the section cell is written only for the steel, timber and concrete
                    ' subtypes.
                    Case TypeOf oObject Is clsBeam, TypeOf oObject Is clsBeamConcrete, TypeOf oObject Is clsBeamSteel, TypeOf oObject Is clsBeamTimber
                        Dim oMember As clsMember = DirectCast(oObject, clsMember)
                        oWriter.WriteLine("<tr>")
                        oWriter.WriteLine("<td>" & clsTextConversion.NameToHtml(oMember.Name) & "</td>")
                        oWriter.WriteLine("<td>" & clsTextConversion.NameToHtml(oMember.Material.Name) & "</td>")
                        ' Rotation is held in radians and shown in degrees, e.g. 1.5708 rad shows
                        ' as about 90.
                        oWriter.WriteLine("<td>" & clsMath.RadiansToDegrees(oMember.RotationAngle) & "</td>")
                        If TypeOf oObject Is clsBeamSteel Then
                            oWriter.WriteLine("<td>" & oMember.Section.Name & "</td>")
                        End If
                        If TypeOf oObject Is clsBeamTimber Then
                            oWriter.WriteLine("<td>" & oMember.Section.Name & "</td>")
                        End If
                        If TypeOf oObject Is clsBeamConcrete Then
                            oWriter.WriteLine("<td>" & oMember.Section.Name & "</td>")
                        End If
                        oWriter.WriteLine("<td>" & oMember.StartNode.Name & "</td>")
                        oWriter.WriteLine("<td>" & oMember.EndNode.Name & "</td>")

                        'Kirjoitetaan ratojen tulostot, jos ne löytyvät
                        For Each Pair As KeyValuePair(Of String, ReportInformation) In _colReportFiles
                            If Pair.Key = oMember.Name Then
                                ' The icon follows the unrounded ratio while the text is rounded
                                ' to two decimals, so 0.997 gets the OK icon yet reads "1.00". A
                                ' ratio of exactly 1 or more gets the not-OK icon.
                                If Pair.Value.Ratio >= 1 Then
                                    oWriter.WriteLine("<td>" & "<p><img src='" & sRelPath & "Report/NotOkColor.png' class='cellpic'>" & String.Format("{0:0.00}", Pair.Value.Ratio) & "</p></td>")
                                Else
                                    oWriter.WriteLine("<td>" & "<p><img src='" & sRelPath & "Report/OkColor.png' class='cellpic'>" & String.Format("{0:0.00}", Pair.Value.Ratio) & "</p></td>")
                                End If
                                ' Design, direction and combination are written exactly as the
                                ' result entry holds them, without HTML conversion.
                                oWriter.WriteLine("<td>" & Pair.Value.Design & "</td>")
                                oWriter.WriteLine("<td>" & Pair.Value.Direction & "</td>")
                                oWriter.WriteLine("<td>" & Pair.Value.Combination & "</td>")
                            End If
                        Next

                        oWriter.WriteLine("</tr>")

                    ' Footings fill the same columns: dimensions as length x width x thickness in
                    ' the section column, the supported node in the start node column and an empty
                    ' end node cell.
                    Case TypeOf oObject Is clsColumnFooting
                        Dim oFoot As clsColumnFooting = DirectCast(oObject, clsColumnFooting)
                        oWriter.WriteLine("<tr>")
                        oWriter.WriteLine("<td>" & oFoot.Name & "</td>")
                        oWriter.WriteLine("<td>" & oFoot.Material.Name & "</td>")
                        oWriter.WriteLine("<td>" & clsMath.RadiansToDegrees(oFoot.Rotation) & "</td>")
                        oWriter.WriteLine("<td>" & oFoot.Lenght & "x" & oFoot.Width & "x" & oFoot.Thickness & "</td>")
                        oWriter.WriteLine("<td>" & oFoot.Support.TargetNode.Name & "</td>")
                        oWriter.WriteLine("<td></td>")

                        'Kirjoitetaan ratojen tulostot, jos ne löytyvät
                        For Each Pair As KeyValuePair(Of String, ReportInformation) In _colReportFiles
                            If Pair.Key = oFoot.Name Then
                                If Pair.Value.Ratio >= 1 Then
                                    oWriter.WriteLine("<td>" & "<p><img src='" & sRelPath & "Report/NotOkColor.png' class='cellpic'>" & String.Format("{0:0.00}", Pair.Value.Ratio) & "</p></td>")
                                Else
                                    oWriter.WriteLine("<td>" & "<p><img src='" & sRelPath & "Report/OkColor.png' class='cellpic'>" & String.Format("{0:0.00}", Pair.Value.Ratio) & "</p></td>")
                                End If
                                oWriter.WriteLine("<td>" & Pair.Value.Design & "</td>")
                                oWriter.WriteLine("<td>" & Pair.Value.Direction & "</td>")
                                oWriter.WriteLine("<td>" & Pair.Value.Combination & "</td>")
                            End If
                        Next

                        oWriter.WriteLine("</tr>")
                End Select

            Next
            oWriter.WriteLine("</table>")

            '''''''load
            oWriter.WriteLine("<h3>" & LDB.GiveLine(23) & "</h3>")
            'Count the combinations
            Dim iNodal As Integer = 0
            ' The counts decide which load tables are written. Point forces on members are counted
            ' with nodal loads and share their table.
            Dim iContTrap As Integer = 0
            For Each oObject In oModel.Elements
                Select Case True
                    Case TypeOf oObject Is clsNodalLoad Or TypeOf oObject Is clsForceOnMember
                        iNodal += 1
                    Case TypeOf oObject Is clsContinuousTrapezoidalLoad
                        iContTrap += 1
                End Select
            Next

            If iNodal = 0 And iContTrap = 0 Then
                oWriter.WriteLine(LDB.GiveLine(24))
            End If


            If iNodal > 0 Then
                oWriter.WriteLine("<h4>" & LDB.GiveLine(25) & "</h4>")
                oWriter.WriteLine("<table>")
                oWriter.WriteLine("<tr>")
                oWriter.WriteLine("<td class='header' style='width:100px'>" & LDB.GiveLine(5) & "</td><td class='header'>" & LDB.GiveLine(2) & "</td><td class='header'>" & "Fx [kN]" & "</td><td class='header'>" & "Fy [kN]" & "</td><td class='header'>" & "Fz [kN]" & "</td><td class='header'>" & "Mx [kNm]" & "</td><td class='header'>" & "My [kNm]" & "</td><td class='header'>" & "Mz [kNm]" & "</td>")
                oWriter.WriteLine("</tr>")

                For Each oObject In oModel.Elements
                    ' Rows are chosen by exact runtime type name, unlike the TypeOf count above,
                    ' so only objects whose class is exactly one of these names produce rows.
                    Select Case oObject.GetType.Name
                        Case "clsNodalLoad"
                            Dim oLoad As clsNodalLoad = DirectCast(oObject, clsNodalLoad)
                            oWriter.WriteLine("<tr>")
                            oWriter.WriteLine("<td>" & oLoad.Name & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.TargetNode.Name & "</td>")
                            ' Each of the six components is divided by 1000 to match the kN and
                            ' kNm headers, e.g. 2500 shows as 2.5; the values are not rounded.
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(0) / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(1) / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(2) / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(3) / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(4) / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(5) / 1000 & "</td>")
                            oWriter.WriteLine("</tr>")

                        Case "clsForceOnMember"
                            Dim oLoad As clsForceOnMember = DirectCast(oObject, clsForceOnMember)
                            oWriter.WriteLine("<tr>")
                            oWriter.WriteLine("<td>" & oLoad.Name & "</td>")
                            ' Member loads show their target member, where nodal loads show their
                            ' target node.
                            oWriter.WriteLine("<td>" & oLoad.TargetMember.Name & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(0) / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(1) / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(2) / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(3) / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(4) / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.GetComponent(5) / 1000 & "</td>")
                            oWriter.WriteLine("</tr>")
                    End Select
                Next
                oWriter.WriteLine("</table>")
            End If

            ' The distributed load table appears only when at least one such load was counted.
            If iContTrap > 0 Then
                oWriter.WriteLine("<h4>" & LDB.GiveLine(26) & "</h4>")
                oWriter.WriteLine("<table>")
                oWriter.WriteLine("<tr>")
                oWriter.WriteLine("<td class='header' style='width:100px'>" & LDB.GiveLine(5) & "</td><td class='header'>" & LDB.GiveLine(2) & "</td><td class='header'>" & "qx [kN/m]" & "</td><td class='header'>" & "qy [kN/m]" & "</td><td class='header'>" & "qz [kN/m]" & "</td><td class='header'>" & LDB.GiveLine(27) & "</td>")
                oWriter.WriteLine("</tr>")

                For Each oObject In oModel.Elements
                    Select Case oObject.GetType.Name
                        Case "clsContinuousTrapezoidalLoad"
                            Dim oLoad As clsContinuousTrapezoidalLoad = DirectCast(oObject, clsContinuousTrapezoidalLoad)

                            oWriter.WriteLine("<tr>")
                            oWriter.WriteLine("<td>" & oLoad.Name & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.TargetMember.Name & "</td>")
                            ' Start and end intensities share one cell, e.g. 3000 and 5000 give "3
                            ' / 5".
                            oWriter.WriteLine("<td>" & oLoad.XLoadStart / 1000 & " / " & oLoad.XLoadEnd / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.YLoadStart / 1000 & " / " & oLoad.YLoadEnd / 1000 & "</td>")
                            oWriter.WriteLine("<td>" & oLoad.ZLoadStart / 1000 & " / " & oLoad.ZLoadEnd / 1000 & "</td>")
                            ' The last column shows True or False.
                            oWriter.WriteLine("<td>" & oLoad.IsProjectedLoad.ToString & "</td>")
                            oWriter.WriteLine("</tr>")

                    End Select
                Next
                oWriter.WriteLine("</table>")
            End If

            '''''''load

            oWriter.WriteLine("<h3>" & LDB.GiveLine(28) & "</h3>")
            oWriter.WriteLine("<table")
            oWriter.WriteLine("<tr>")
            oWriter.WriteLine("<td class='header' style='width:100px'>" & LDB.GiveLine(5) & "</td><td class='header'>" & "Fx/" & LDB.GiveLine(29) & "<br>[kN]" & "</td><td class='header'>" & "Fy/" & LDB.GiveLine(29) & "<br>[kN]" & "</td><td class='header'>" & "Fz/" & LDB.GiveLine(29) & "<br>[kN]" & "</td><td class='header'>" & "Mx/" & LDB.GiveLine(29) & "<br>[kNm]" & "</td><td class='header'>" & "My/" & LDB.GiveLine(29) & "<br>[kNm]" & "</td><td class='header'>" & "Mz/" & LDB.GiveLine(29) & "<br>[kNm]" & "</td>")

            ' For each support, finds the smallest and largest reaction of every component over
            ' all load combinations, and the combination that produced each one.
            For Each oObject In oModel.Elements
                If TypeOf oObject Is clsSupport Then
                    Dim oSupport As clsSupport = DirectCast(oObject, clsSupport)

                    ' Names start at combination 0 because the extremes below start from
                    ' combination 0's values; combination 0 must exist.
                    Dim fmin As String = _oDesignCode.LoadCombinations(0).Name
                    Dim fmax As String = _oDesignCode.LoadCombinations(0).Name
                    Dim fymin As String = _oDesignCode.LoadCombinations(0).Name
                    Dim fymax As String = _oDesignCode.LoadCombinations(0).Name
                    Dim fzmin As String = _oDesignCode.LoadCombinations(0).Name
                    Dim fzmax As String = _oDesignCode.LoadCombinations(0).Name
                    Dim mxmin As String = _oDesignCode.LoadCombinations(0).Name
                    Dim mxmax As String = _oDesignCode.LoadCombinations(0).Name
                    Dim mymin As String = _oDesignCode.LoadCombinations(0).Name
                    Dim mymax As String = _oDesignCode.LoadCombinations(0).Name
                    Dim mzmin As String = _oDesignCode.LoadCombinations(0).Name
                    Dim mzmax As String = _oDesignCode.LoadCombinations(0).Name

                    'Set the begin value
                    Dim minimumfx As Double = oSupport.GetReactionForce(0, 0) / 1000
                    ' The starting values are combination 0's reactions, in kN.
                    Dim maximumfx As Double = oSupport.GetReactionForce(0, 0) / 1000
                    Dim minimumfy As Double = oSupport.GetReactionForce(1, 0) / 1000
                    Dim maximumfy As Double = oSupport.GetReactionForce(1, 0) / 1000
                    Dim minimumfz As Double = oSupport.GetReactionForce(2, 0) / 1000
                    Dim maximumfz As Double = oSupport.GetReactionForce(2, 0) / 1000

                    Dim minimummx As Double = oSupport.GetReactionForce(3, 0) / 1000
                    Dim maximummx As Double = oSupport.GetReactionForce(3, 0) / 1000
                    Dim minimummy As Double = oSupport.GetReactionForce(4, 0) / 1000
                    Dim maximummy As Double = oSupport.GetReactionForce(4, 0) / 1000
                    Dim minimummz As Double = oSupport.GetReactionForce(5, 0) / 1000
                    Dim maximummz As Double = oSupport.GetReactionForce(5, 0) / 1000

                    'Empty name if the value is too small, because the probable soak round error.
                    'In practice zero force.
                    If Math.Abs(minimumfx) < 0.0001 Then fmin = ""
                    ' A starting value below 0.0001 kN in magnitude counts as zero and loses its
                    ' name. It gets a name back only if a later combination is strictly beyond it,
                    ' so an all-zero component prints "0.00/".
                    If Math.Abs(maximumfx) < 0.0001 Then fmax = ""
                    If Math.Abs(minimumfy) < 0.0001 Then fymin = ""
                    If Math.Abs(maximumfy) < 0.0001 Then fymax = ""
                    If Math.Abs(minimumfz) < 0.0001 Then fzmin = ""
                    If Math.Abs(maximumfz) < 0.0001 Then fzmax = ""

                    If Math.Abs(minimummx) < 0.0001 Then mxmin = ""
                    If Math.Abs(maximummx) < 0.0001 Then mxmax = ""
                    If Math.Abs(minimummy) < 0.0001 Then mymin = ""
                    If Math.Abs(maximummy) < 0.0001 Then mymax = ""
                    If Math.Abs(minimummz) < 0.0001 Then mzmin = ""
                    If Math.Abs(maximummz) < 0.0001 Then mzmax = ""

                    ' The loop includes i = 0 again. Because the comparisons are strict,
                    ' combination 0 never replaces itself, and on ties the earliest combination
                    ' keeps the name.
                    For i As Integer = 0 To _oDesignCode.LoadCombinations.Count - 1
                        ' Example for Fx over three combinations of -2, 5 and -7 kN: both extremes
                        ' start at -2 with the first name, i = 1 raises the maximum to 5, and i =
                        ' 2 lowers the minimum to -7. The cell then shows -7.00 with the third
                        ' name over 5.00 with the second.
                        If oSupport.GetReactionForce(0, i) / 1000 < minimumfx Then
                            minimumfx = oSupport.GetReactionForce(0, i) / 1000
                            fmin = _oDesignCode.LoadCombinations(i).Name
                        End If
                        If oSupport.GetReactionForce(0, i) / 1000 > maximumfx Then
                            maximumfx = oSupport.GetReactionForce(0, i) / 1000
                            fmax = _oDesignCode.LoadCombinations(i).Name
                        End If
                        If oSupport.GetReactionForce(1, i) / 1000 < minimumfy Then
                            minimumfy = oSupport.GetReactionForce(1, i) / 1000
                            fymin = _oDesignCode.LoadCombinations(i).Name
                        End If
                        If oSupport.GetReactionForce(1, i) / 1000 > maximumfy Then
                            maximumfy = oSupport.GetReactionForce(1, i) / 1000
                            fymax = _oDesignCode.LoadCombinations(i).Name
                        End If
                        If oSupport.GetReactionForce(2, i) / 1000 < minimumfz Then
                            minimumfz = oSupport.GetReactionForce(2, i) / 1000
                            fzmin = _oDesignCode.LoadCombinations(i).Name
                        End If
                        If oSupport.GetReactionForce(2, i) / 1000 > maximumfz Then
                            maximumfz = oSupport.GetReactionForce(2, i) / 1000
                            fzmax = _oDesignCode.LoadCombinations(i).Name
                        End If

                        If oSupport.GetReactionForce(3, i) / 1000 < minimummx Then
                            minimummx = oSupport.GetReactionForce(3, i) / 1000
                            mxmin = _oDesignCode.LoadCombinations(i).Name
                        End If
                        If oSupport.GetReactionForce(3, i) / 1000 > maximummx Then
                            maximummx = oSupport.GetReactionForce(3, i) / 1000
                            mxmax = _oDesignCode.LoadCombinations(i).Name
                        End If
                        If oSupport.GetReactionForce(4, i) / 1000 < minimummy Then
                            minimummy = oSupport.GetReactionForce(4, i) / 1000
                            mymin = _oDesignCode.LoadCombinations(i).Name
                        End If
                        If oSupport.GetReactionForce(4, i) / 1000 > maximummy Then
                            maximummy = oSupport.GetReactionForce(4, i) / 1000
                            mymax = _oDesignCode.LoadCombinations(i).Name
                        End If
                        If oSupport.GetReactionForce(5, i) / 1000 < minimummz Then
                            minimummz = oSupport.GetReactionForce(5, i) / 1000
                            mzmin = _oDesignCode.LoadCombinations(i).Name
                        End If
                        If oSupport.GetReactionForce(5, i) / 1000 > maximummz Then
                            maximummz = oSupport.GetReactionForce(5, i) / 1000
                            mzmax = _oDesignCode.LoadCombinations(i).Name
                        End If
                    Next

                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td class='supports'>" & oSupport.Name & "</td>")
                    ' Each cell stacks the minimum and maximum, with their combination names, at
                    ' two decimals each.
                    oWriter.WriteLine("<td class='supports'>" & String.Format("{0:0.00}", minimumfx) & "/" & fmin & "<br/> " & String.Format("{0:0.00}", maximumfx) & "/" & fmax & "</td>")
                    oWriter.WriteLine("<td class='supports'>" & String.Format("{0:0.00}", minimumfy) & "/" & fymin & "<br/> " & String.Format("{0:0.00}", maximumfy) & "/" & fymax & "</td>")
                    oWriter.WriteLine("<td class='supports'>" & String.Format("{0:0.00}", minimumfz) & "/" & fzmin & "<br/> " & String.Format("{0:0.00}", maximumfz) & "/" & fzmax & "</td>")
                    oWriter.WriteLine("<td class='supports'>" & String.Format("{0:0.00}", minimummx) & "/" & mxmin & "<br/> " & String.Format("{0:0.00}", maximummx) & "/" & mxmax & "</td>")
                    oWriter.WriteLine("<td class='supports'>" & String.Format("{0:0.00}", minimummy) & "/" & mymin & "<br/> " & String.Format("{0:0.00}", maximummy) & "/" & mymax & "</td>")
                    oWriter.WriteLine("<td class='supports'>" & String.Format("{0:0.00}", minimummz) & "/" & mzmin & "<br/> " & String.Format("{0:0.00}", maximummz) & "/" & mzmax & "</td>")
                    oWriter.WriteLine("</tr>")

                    fmin = Nothing
                    fmax = Nothing
                    fymin = Nothing
                    fymax = Nothing
                    fzmin = Nothing
                    fzmax = Nothing

                    mxmin = Nothing
                    mxmax = Nothing
                    mymin = Nothing
                    mymax = Nothing
                    mzmin = Nothing
                    mzmax = Nothing


                End If
            Next

            oWriter.WriteLine("</table>")

            oWriter.WriteLine("<h3>" & LDB.GiveLine(34) & "</h3>")
            oWriter.WriteLine("<table>")
            oWriter.WriteLine("<tr>")

            oWriter.WriteLine("<td class='header' style='width:100px'>" & LDB.GiveLine(22) & "</td><td class='header'>" & "ux/" & LDB.GiveLine(29) & "</td><td class='header'>" & "uy/" & LDB.GiveLine(29) & "</td><td class='header'>" & "uz/" & LDB.GiveLine(29) & "</td><td class='header'>" & "rx/" & LDB.GiveLine(29) & "</td><td class='header'>" & "ry/" & LDB.GiveLine(29) & "</td><td class='header'>" & "rz/" & LDB.GiveLine(29) & "</td>")
            oWriter.WriteLine("</tr>")

            ' For each visible node, finds the largest displacement of every component over all
            ' combinations by magnitude, keeping its sign.
            For Each oObject In oModel.Elements
                If TypeOf oObject Is clsNode Then
                    Dim oNode As clsNode = DirectCast(oObject, clsNode)
                    If oNode.Visible Then

                        Dim uxmax As String = ""
                        Dim uymax As String = ""
                        Dim uzmax As String = ""
                        Dim rxmax As String = ""
                        Dim rymax As String = ""
                        Dim rzmax As String = ""

                        ' Because of these starting floors, a combination is named only when its
                        ' magnitude beats 0.000005 for translations or 0.000049 for rotations. If
                        ' none does, the floor itself is printed with an empty name, e.g. a
                        ' rotation prints "0.0000/".
                        Dim umaxx As Double = 0.000005
                        Dim umaxy As Double = 0.000005
                        Dim umaxz As Double = 0.000005
                        Dim rmaxx As Double = 0.000049
                        Dim rmaxy As Double = 0.000049
                        Dim rmaxz As Double = 0.000049


                        'Loop through load combinations
                        For i As Integer = 0 To _oDesignCode.LoadCombinations.Count - 1
                            'Loop through components
                            If Math.Abs(oNode.GetDofDeformation(0, i)) > Math.Abs(umaxx) Then
                                ' Magnitudes are compared but the signed value is kept, so -0.004
                                ' followed by 0.003 keeps -0.004.
                                umaxx = oNode.GetDofDeformation(0, i)
                                uxmax = _oDesignCode.LoadCombinations(i).Name
                            End If
                            If Math.Abs(oNode.GetDofDeformation(1, i)) > Math.Abs(umaxy) Then
                                umaxy = oNode.GetDofDeformation(1, i)
                                uymax = _oDesignCode.LoadCombinations(i).Name
                            End If
                            If Math.Abs(oNode.GetDofDeformation(2, i)) > Math.Abs(umaxz) Then
                                umaxz = oNode.GetDofDeformation(2, i)
                                uzmax = _oDesignCode.LoadCombinations(i).Name
                            End If

                            If Math.Abs(oNode.GetDofDeformation(3, i)) > Math.Abs(rmaxx) Then
                                rmaxx = oNode.GetDofDeformation(3, i)
                                rxmax = _oDesignCode.LoadCombinations(i).Name
                            End If
                            If Math.Abs(oNode.GetDofDeformation(4, i)) > Math.Abs(rmaxy) Then
                                rmaxy = oNode.GetDofDeformation(4, i)
                                rymax = _oDesignCode.LoadCombinations(i).Name
                            End If
                            If Math.Abs(oNode.GetDofDeformation(5, i)) > Math.Abs(rmaxz) Then
                                rmaxz = oNode.GetDofDeformation(5, i)
                                rzmax = _oDesignCode.LoadCombinations(i).Name
                            End If
                        Next

                        oWriter.WriteLine("<tr>")
                        oWriter.WriteLine("<td>" & oNode.Name & "</td>")
                        ' Translations are multiplied by 1000 before formatting, e.g. 0.0123
                        ' becomes "12.30"; rotations below are printed unscaled with four
                        ' decimals.
                        oWriter.WriteLine("<td>" & String.Format("{0:0.00}", umaxx * 1000) & "/" & uxmax & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.00}", umaxy * 1000) & "/" & uymax & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.00}", umaxz * 1000) & "/" & uzmax & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.0000}", rmaxx) & "/" & rxmax & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.0000}", rmaxy) & "/" & rymax & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.0000}", rmaxz) & "/" & rzmax & "</td>")
                        oWriter.WriteLine("</tr>")
                    End If


                End If

            Next

            oWriter.WriteLine("</body>")
            oWriter.WriteLine("</html>")
        End Using
    End Sub

    ''' <summary>
    ''' Builds the material list. Steel, timber and concrete members, plus footings, are grouped by
    ''' section name and then by material name. For each group the count, total length and total
    ''' mass are summed, with total volume added for concrete. Each group is written as one table
    ''' row.
    ''' </summary>
    Private Sub CreateMaterialList()
        '''''
        'Write material list
        '''''

        'Määritetään dataan liittyviä asioita
        _MaterialListFile = IO.Path.Combine(_sReportFolder, GUID & "_materiallist.html")

        'Get the resources path
        Dim sRelPath As String = BrimevioFileIO.clsPaths.GetResourcesPath
        ' Same resource path and stylesheet URI as the summary page.
        If Not sRelPath.EndsWith("\") Then sRelPath &= "\"

        Dim sCSS As String = "file:///" & sRelPath & "Report\report.css"
        sCSS = sCSS.Replace("\", "/")
        sCSS = sCSS.Replace(" ", "%20")

        'määritetään kieleen liittyviä asioita
        Dim LDB As LanguageDataBase
        ' Headings come from the summary language database.
        LDB = LDBSummary


        Using oWriter As New StreamWriter(_MaterialListFile)
            oWriter.WriteLine("<html>")
            oWriter.WriteLine("<head>")
            oWriter.WriteLine("<link href='" & sCSS & "' rel='stylesheet' type='text/css'>")
            oWriter.WriteLine("</head>")

            oWriter.WriteLine("<body class='general'>")

            oWriter.WriteLine("<h1>" & LDB.GiveLine(35) & "</h1>")

            ''Steel list
            Dim colSteelList As New Dictionary(Of String, Dictionary(Of String, System.Collections.Generic.List(Of Double)))
            ' The flag controls only the heading and header row. With no steel members the
            ' dictionary stays empty and no rows follow.
            Dim bHaveSteel As Boolean = False
            For Each oObject As Object In oModel.Elements
                If TypeOf oObject Is clsBeamSteel Then
                    bHaveSteel = True
                    Dim oMember As clsBeamSteel = DirectCast(oObject, clsBeamSteel)
                    ' Both branches leave a three-slot list at [section][material] (slot 0 count,
                    ' slot 1 length, slot 2 mass) before the totals are added.
                    If Not colSteelList.ContainsKey(oMember.Section.Name) Then
                        'Add the section name'
                        colSteelList.Add(oMember.Section.Name, New Dictionary(Of String, System.Collections.Generic.List(Of Double)))
                        'Add the material type and make listitems. First count, next length and next mass
                        colSteelList(oMember.Section.Name).Add(oMember.Material.Name, New System.Collections.Generic.List(Of Double))
                        colSteelList(oMember.Section.Name)(oMember.Material.Name).Add(0)
                        colSteelList(oMember.Section.Name)(oMember.Material.Name).Add(0)
                        colSteelList(oMember.Section.Name)(oMember.Material.Name).Add(0)
                    Else
                        If Not colSteelList(oMember.Section.Name).ContainsKey(oMember.Material.Name) Then
                            colSteelList(oMember.Section.Name).Add(oMember.Material.Name, New System.Collections.Generic.List(Of Double))
                            colSteelList(oMember.Section.Name)(oMember.Material.Name).Add(0) 'For the count
                            colSteelList(oMember.Section.Name)(oMember.Material.Name).Add(0) 'For the lenght
                            colSteelList(oMember.Section.Name)(oMember.Material.Name).Add(0) 'For the mass
                        End If
                    End If
                    'Add the item
                    colSteelList(oMember.Section.Name)(oMember.Material.Name)(0) += 1
                    colSteelList(oMember.Section.Name)(oMember.Material.Name)(1) += oMember.Length
                    ' GetMass returns the mass as text, which is converted back to a number when
                    ' added, so each member's mass is already rounded to a whole number; e.g. 392
                    ' and 393 sum to 785, printed "785.0".
                    colSteelList(oMember.Section.Name)(oMember.Material.Name)(2) += GetMass(oMember)
                End If
            Next

            If bHaveSteel Then
                oWriter.WriteLine("<h3>" & LDB.GiveLine(36) & "</h3>")
                oWriter.WriteLine("<table>")
                oWriter.WriteLine("<tr>")
                oWriter.WriteLine("<td class='header'>" & LDB.GiveLine(10) & "</td><td class='header'>" & LDB.GiveLine(8) & "</td><td class='header'>" & "&Sigma; " & LDB.GiveLine(38) & "</td><td class='header'>" & "&Sigma; " & LDB.GiveLine(39) & " [m]" & "</td><td class='header'>" & "&Sigma; " & LDB.GiveLine(40) & " [kg]" & "</td>")
                oWriter.WriteLine("</tr>")
            End If
            For Each Pair As KeyValuePair(Of String, Dictionary(Of String, System.Collections.Generic.List(Of Double))) In colSteelList
                For Each SPair As KeyValuePair(Of String, System.Collections.Generic.List(Of Double)) In Pair.Value
                    oWriter.WriteLine("<tr>")
                    ' The count is printed as stored, the length with two decimals and the mass
                    ' with one.
                    oWriter.WriteLine("<td>" & Pair.Key & "</td><td>" & SPair.Key & "</td><td>" & SPair.Value(0) & "</td><td>" & String.Format("{0:0.00}", SPair.Value(1)) & "</td><td>" & String.Format("{0:0.0}", SPair.Value(2)) & "</td>")
                    oWriter.WriteLine("</tr>")
                Next

            Next
            oWriter.WriteLine("</table>")

            '''''''''
            'TimberSection

            Dim colTimberList As New Dictionary(Of String, Dictionary(Of String, System.Collections.Generic.List(Of Double)))
            ' Timber uses the same grouping and three slots as steel.
            Dim bHaveTimber As Boolean = False
            For Each oObject As Object In oModel.Elements
                If TypeOf oObject Is clsBeamTimber Then
                    bHaveTimber = True
                    Dim oMember As clsBeamTimber = DirectCast(oObject, clsBeamTimber)
                    If Not colTimberList.ContainsKey(oMember.Section.Name) Then
                        'Add the section name'
                        colTimberList.Add(oMember.Section.Name, New Dictionary(Of String, System.Collections.Generic.List(Of Double)))
                        'Add the material type and make listitems. First count, next length and next mass
                        colTimberList(oMember.Section.Name).Add(oMember.Material.Name, New System.Collections.Generic.List(Of Double))
                        colTimberList(oMember.Section.Name)(oMember.Material.Name).Add(0)
                        colTimberList(oMember.Section.Name)(oMember.Material.Name).Add(0)
                        colTimberList(oMember.Section.Name)(oMember.Material.Name).Add(0)
                    Else
                        If Not colTimberList(oMember.Section.Name).ContainsKey(oMember.Material.Name) Then
                            colTimberList(oMember.Section.Name).Add(oMember.Material.Name, New System.Collections.Generic.List(Of Double))
                            colTimberList(oMember.Section.Name)(oMember.Material.Name).Add(0) 'For the count
                            colTimberList(oMember.Section.Name)(oMember.Material.Name).Add(0) 'For the lenght
                            colTimberList(oMember.Section.Name)(oMember.Material.Name).Add(0) 'For the mass
                        End If
                    End If
                    'Add the item
                    colTimberList(oMember.Section.Name)(oMember.Material.Name)(0) += 1
                    colTimberList(oMember.Section.Name)(oMember.Material.Name)(1) += oMember.Length
                    colTimberList(oMember.Section.Name)(oMember.Material.Name)(2) += GetMass(oMember)
                End If
            Next

            If bHaveTimber Then
                oWriter.WriteLine("<h3>" & LDB.GiveLine(42) & "</h3>")
                oWriter.WriteLine("<table>")
                oWriter.WriteLine("<tr>")
                oWriter.WriteLine("<td class='header'>" & LDB.GiveLine(10) & "</td><td class='header'>" & LDB.GiveLine(8) & "</td><td class='header'>" & "&Sigma; " & LDB.GiveLine(38) & "</td><td class='header'>" & "&Sigma; " & LDB.GiveLine(39) & " [m]" & "</td><td class='header'>" & "&Sigma; " & LDB.GiveLine(40) & " [kg]" & "</td>")
                oWriter.WriteLine("</tr>")
            End If
            For Each Pair As KeyValuePair(Of String, Dictionary(Of String, System.Collections.Generic.List(Of Double))) In colTimberList
                For Each SPair As KeyValuePair(Of String, System.Collections.Generic.List(Of Double)) In Pair.Value
                    oWriter.WriteLine("<tr>")
                    ' Timber totals are printed with default number formatting rather than fixed
                    ' decimals.
                    oWriter.WriteLine("<td>" & Pair.Key & "</td><td>" & SPair.Key & "</td><td>" & SPair.Value(0) & "</td><td>" & SPair.Value(1) & "</td><td>" & SPair.Value(2) & "</td>")
                    oWriter.WriteLine("</tr>")
                Next

            Next
            oWriter.WriteLine("</table>")


            'Concrete
            Dim colConcList As New Dictionary(Of String, Dictionary(Of String, System.Collections.Generic.List(Of Double)))
            ' Concrete lists have four slots (count, length, volume and mass), and footings share
            ' this dictionary.
            Dim bHaveConc As Boolean = False
            For Each oObject As Object In oModel.Elements
                If TypeOf oObject Is clsBeamConcrete Then
                    bHaveConc = True
                    Dim oMember As clsBeamConcrete = DirectCast(oObject, clsBeamConcrete)
                    If Not colConcList.ContainsKey(oMember.Section.Name) Then
                        'Add the section name'
                        colConcList.Add(oMember.Section.Name, New Dictionary(Of String, System.Collections.Generic.List(Of Double)))
                        'Add the material type and make listitems. First count, next lenght, next volume and next mass
                        colConcList(oMember.Section.Name).Add(oMember.Material.Name, New System.Collections.Generic.List(Of Double))
                        colConcList(oMember.Section.Name)(oMember.Material.Name).Add(0)
                        colConcList(oMember.Section.Name)(oMember.Material.Name).Add(0)
                        colConcList(oMember.Section.Name)(oMember.Material.Name).Add(0)
                        colConcList(oMember.Section.Name)(oMember.Material.Name).Add(0)
                    Else
                        If Not colConcList(oMember.Section.Name).ContainsKey(oMember.Material.Name) Then
                            colConcList(oMember.Section.Name).Add(oMember.Material.Name, New System.Collections.Generic.List(Of Double))
                            colConcList(oMember.Section.Name)(oMember.Material.Name).Add(0) 'For the count
                            colConcList(oMember.Section.Name)(oMember.Material.Name).Add(0) 'For the lenght
                            colConcList(oMember.Section.Name)(oMember.Material.Name).Add(0) 'For the Volume
                            colConcList(oMember.Section.Name)(oMember.Material.Name).Add(0) 'For the mass
                        End If
                    End If
                    'Add the item
                    colConcList(oMember.Section.Name)(oMember.Material.Name)(0) += 1
                    colConcList(oMember.Section.Name)(oMember.Material.Name)(1) += oMember.Length
                    ' Volume is section area times member length, e.g. 0.09 × 5 = 0.45.
                    colConcList(oMember.Section.Name)(oMember.Material.Name)(2) += oMember.Section.Area * oMember.Length
                    colConcList(oMember.Section.Name)(oMember.Material.Name)(3) += GetMass(oMember)
                End If

                'Do the same for the footings
                If TypeOf oObject Is clsColumnFooting Then
                    bHaveConc = True
                    Dim oMember As clsColumnFooting = DirectCast(oObject, clsColumnFooting)
                    ' Footings are grouped by a dimension key, e.g. 1.2, 1.2 and 0.4 give
                    ' "1.2x1.2x0.4", so footings with the same size and material share a row.
                    Dim sSection As String = oMember.Lenght & "x" & oMember.Width & "x" & oMember.Thickness
                    If Not colConcList.ContainsKey(sSection) Then
                        'Add the section name'
                        colConcList.Add(sSection, New Dictionary(Of String, System.Collections.Generic.List(Of Double)))
                        'Add the material type and make listitems. First count, next lenght, next volume and next mass
                        colConcList(sSection).Add(oMember.Material.Name, New System.Collections.Generic.List(Of Double))
                        colConcList(sSection)(oMember.Material.Name).Add(0)
                        colConcList(sSection)(oMember.Material.Name).Add(0)
                        colConcList(sSection)(oMember.Material.Name).Add(0)
                        colConcList(sSection)(oMember.Material.Name).Add(0)
                    Else
                        If Not colConcList(sSection).ContainsKey(oMember.Material.Name) Then
                            colConcList(sSection).Add(oMember.Material.Name, New System.Collections.Generic.List(Of Double))
                            colConcList(sSection)(oMember.Material.Name).Add(0) 'For the count
                            colConcList(sSection)(oMember.Material.Name).Add(0) 'For the lenght
                            colConcList(sSection)(oMember.Material.Name).Add(0) 'For the Volume
                            colConcList(sSection)(oMember.Material.Name).Add(0) 'For the mass
                        End If
                    End If
                    'Add the item
                    colConcList(sSection)(oMember.Material.Name)(0) += 1
                    ' Footings add nothing to the total length; they add only to count, volume and
                    ' mass.
                    colConcList(sSection)(oMember.Material.Name)(1) += 0
                    ' Volume is the base slab plus a square pier: 1.2 × 1.2 × 0.4 = 0.576, plus
                    ' 0.3 × 0.3 × 1.0 = 0.09, gives 0.666.
                    colConcList(sSection)(oMember.Material.Name)(2) += (oMember.Width * oMember.Lenght * oMember.Thickness + oMember.PierWidth * oMember.PierWidth * oMember.Height)
                    colConcList(sSection)(oMember.Material.Name)(3) += GetMass(oMember)

                End If
            Next

            If bHaveConc Then
                oWriter.WriteLine("<h3>" & LDB.GiveLine(37) & "</h3>")
                oWriter.WriteLine("<table>")
                oWriter.WriteLine("<tr>")
                oWriter.WriteLine("<td class='header'>" & LDB.GiveLine(10) & "</td><td class='header'>" & LDB.GiveLine(8) & "</td><td class='header'>" & "&Sigma; " & LDB.GiveLine(38) & "</td><td class='header'>" & "&Sigma; " & LDB.GiveLine(39) & " [m]" & "</td><td class='header'>" & "&Sigma; " & LDB.GiveLine(41) & " [m<sup>3</sup>]" & "</td><td class='wideheader'>" & "&Sigma; " & LDB.GiveLine(40) & " [kg]")
                oWriter.WriteLine("</tr>")
            End If

            For Each Pair As KeyValuePair(Of String, Dictionary(Of String, System.Collections.Generic.List(Of Double))) In colConcList
                For Each SPair As KeyValuePair(Of String, System.Collections.Generic.List(Of Double)) In Pair.Value
                    oWriter.WriteLine("<tr>")
                    ' Count and length are truncated with Int, e.g. 7.8 m of length prints as 7.
                    ' Volume keeps two decimals and mass none.
                    oWriter.WriteLine("<td>" & Pair.Key & "</td><td>" & SPair.Key & "</td><td>" & Int(SPair.Value(0)) & "</td><td>" & Int(SPair.Value(1)) & "</td><td>" & String.Format("{0:0.00}", SPair.Value(2)) & "</td><td>" & String.Format("{0:0}", SPair.Value(3)) & "</td>")
                    oWriter.WriteLine("</tr>")
                Next

            Next
            oWriter.WriteLine("</table>")

            oWriter.WriteLine("</body>")
            oWriter.WriteLine("</html>")
        End Using

    End Sub

    ''' <summary>
    ''' Mass is volume times the material's Rho: section area times length for members, and slab
    ''' plus pier for footings. CInt rounds half to even, e.g. area 0.005, length 6 and Rho 7850
    ''' give 235.5, which becomes 236. Any other object gives "0".
    ''' </summary>
    Private Function GetMass(ByRef oObject As Object) As String
        Dim iMass As Integer = 0
        Dim dDensity As Double = 0
        Dim dLenght As Double = 0
        If TypeOf oObject Is clsMember Then
            Dim oMember As clsBeam = DirectCast(oObject, clsBeam)
            dLenght = oMember.Length
            dDensity = oMember.Material.Rho
            iMass = CInt(oMember.Section.Area * dLenght * dDensity)
        ElseIf TypeOf oObject Is clsColumnFooting Then
            Dim oFoot As clsColumnFooting = DirectCast(oObject, clsColumnFooting)
            dDensity = oFoot.Material.Rho
            iMass = CInt((oFoot.Lenght * oFoot.Width * oFoot.Thickness + oFoot.PierLenght * oFoot.PierWidth * oFoot.Height) * dDensity)
        End If
        Return CStr(iMass)
    End Function

    ''' <summary>
    ''' Writes one statics page per footing and per steel, concrete or timber beam, each to a new
    ''' GUID-named file, and records it by name. The pages are bare fragments without html, head or
    ''' body. AddHTMLTags wraps them later, after CreateStaticsAllReport has joined them.
    ''' </summary>
    Private Sub CreateBeamStaticsReports()
        '''''
        'Calculate statics for beams
        '''''
        'First initialize the Report dictionary
        _StaticsReportFiles = New Dictionary(Of String, String)

        ' Counts beams only, so graph names stay unique within a run, e.g. the second beam's
        ' graphs are "<GUID>_member1_0.png" to "_5.png".
        Dim iCounter As Integer = 0

        'Then loop through the elements
        For Each oObject In oModel.Elements
            ' A footing page holds only the heading, the footing name and an empty table.
            If TypeOf oObject Is clsColumnFooting Then
                Dim oFoot As clsColumnFooting = DirectCast(oObject, clsColumnFooting)

                'Create the statics report file
                Dim _StaticsDetailReportFile As String = ""

                ''''''''''''''''''''''
                'Write the statics reports
                ''''''''''''''''''''''
                _StaticsDetailReportFile = IO.Path.Combine(_sReportFolder, System.Guid.NewGuid.ToString & ".html")
                Dim LDB As LanguageDataBase
                LDB = LDBStatics
                Using oWriter As New StreamWriter(_StaticsDetailReportFile)
                    oWriter.WriteLine("<h1>" & LDB.GiveLine(33) & "</h1>")
                    oWriter.WriteLine("<h2>" & clsTextConversion.NameToHtml(oFoot.Name) & "</h2>")
                    oWriter.WriteLine("<table>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("</tr>")

                    oWriter.WriteLine("</table>")
                End Using
                ' Dictionary.Add throws on a duplicate key, so two footings whose converted names
                ' match stop the run; beams below check for duplicates first.
                _StaticsReportFiles.Add(clsTextConversion.NameToHtml(oFoot.Name), _StaticsDetailReportFile)
            End If

            ' Plain clsBeam objects are not matched, so they get no statics page.
            If TypeOf oObject Is clsBeamSteel Or TypeOf oObject Is clsBeamConcrete Or TypeOf oObject Is clsBeamTimber Then
                Dim oMember As clsBeam = DirectCast(oObject, clsBeam)

                'Create the statics report file
                Dim _StaticsDetailReportFile As String = ""

                ''''''''''''''''''''''
                'Write the statics reports
                ''''''''''''''''''''''
                _StaticsDetailReportFile = IO.Path.Combine(_sReportFolder, System.Guid.NewGuid.ToString & ".html")

                'Count the loads
                Dim iNodal As Integer = 0
                Dim iContTrap As Integer = 0
                ' Only point forces and distributed loads aimed at this beam by name are counted;
                ' nodal loads are not shown on beam pages.
                For Each oLoadObject In oModel.Elements
                    Select Case True
                        Case TypeOf oLoadObject Is clsForceOnMember
                            If DirectCast(oLoadObject, clsForceOnMember).TargetMember.Name = oMember.Name Then
                                iNodal += 1
                            End If
                        Case TypeOf oLoadObject Is clsContinuousTrapezoidalLoad
                            If DirectCast(oLoadObject, clsContinuousTrapezoidalLoad).TargetMember.Name = oMember.Name Then
                                iContTrap += 1
                            End If
                    End Select
                Next

                Dim LDB As LanguageDataBase
                LDB = LDBStatics
                Using oWriter As New StreamWriter(_StaticsDetailReportFile)
                    oWriter.WriteLine("<h1>" & LDB.GiveLine(33) & "</h1>")
                    oWriter.WriteLine("<h2>" & clsTextConversion.NameToHtml(oMember.Name) & "</h2>")
                    oWriter.WriteLine("<table>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td class='header'>" & LDB.GiveLine(5) & "</td><td class='header'>" & LDB.GiveLine(6) & "</td><td class='header'>" & LDB.GiveLine(7) & "</td><td class='header'>" & LDB.GiveLine(8) & "</td><td class='header'>" & LDB.GiveLine(9) & "</td><td class='header'>" & LDB.GiveLine(10) & "</td>")
                    oWriter.WriteLine("</tr>")
                    ' The member row gives name, start node, end node, material and rotation in
                    ' degrees, with the section name appended below.
                    oWriter.WriteLine("<td>" & clsTextConversion.NameToHtml(oMember.Name) & "</td><td>" & clsTextConversion.NameToHtml(oMember.StartNode.Name) & "</td><td>" & clsTextConversion.NameToHtml(oMember.EndNode.Name) & "</td><td>" & oMember.Material.Name & "</td><td>" & clsMath.RadiansToDegrees(oMember.RotationAngle) & "</td>")
                    If TypeOf oObject Is clsBeamSteel Or TypeOf oObject Is clsBeamTimber Or TypeOf oObject Is clsBeamConcrete Then
                        oWriter.WriteLine("<td>" & oMember.Section.Name & "</td>")
                    End If
                    oWriter.WriteLine("</tr>")
                    oWriter.WriteLine("</table>")

                    'Write the loads
                    If iNodal > 0 Then
                        oWriter.WriteLine("<h4>" & LDB.GiveLine(25) & "</h4>")
                        oWriter.WriteLine("<table>")
                        oWriter.WriteLine("<tr>")
                        oWriter.WriteLine("<td class='header' style='width:100px'>" & LDB.GiveLine(5) & "</td><td class='header'>" & LDB.GiveLine(2) & "</td><td class='header'>" & "Fx [kN]" & "</td><td class='header'>" & "Fy [kN]" & "</td><td class='header'>" & "Fz [kN]" & "</td><td class='header'>" & "Mx [kNm]" & "</td><td class='header'>" & "My [kNm]" & "</td><td class='header'>" & "Mz [kNm]" & "</td>")
                        oWriter.WriteLine("</tr>")

                        ' Lists only the loads whose target member name equals this beam's name,
                        ' matched by exact type name as in the summary.
                        For Each oLoadObject In oModel.Elements
                            Select Case oLoadObject.GetType.Name
                                Case "clsForceOnMember"
                                    Dim oLoad As clsForceOnMember = DirectCast(oLoadObject, clsForceOnMember)
                                    If oLoad.TargetMember.Name = oMember.Name Then
                                        oWriter.WriteLine("<tr>")
                                        oWriter.WriteLine("<td>" & clsTextConversion.NameToHtml(oLoad.Name) & "</td>")
                                        oWriter.WriteLine("<td>" & clsTextConversion.NameToHtml(oLoad.TargetMember.Name) & "</td>")
                                        oWriter.WriteLine("<td>" & oLoad.GetComponent(0) / 1000 & "</td>")
                                        oWriter.WriteLine("<td>" & oLoad.GetComponent(1) / 1000 & "</td>")
                                        oWriter.WriteLine("<td>" & oLoad.GetComponent(2) / 1000 & "</td>")
                                        oWriter.WriteLine("<td>" & oLoad.GetComponent(3) / 1000 & "</td>")
                                        oWriter.WriteLine("<td>" & oLoad.GetComponent(4) / 1000 & "</td>")
                                        oWriter.WriteLine("<td>" & oLoad.GetComponent(5) / 1000 & "</td>")
                                        oWriter.WriteLine("</tr>")
                                    End If
                            End Select
                        Next
                        oWriter.WriteLine("</table>")
                    End If


                    'Write the loads
                    If iContTrap > 0 Then
                        oWriter.WriteLine("<h4>" & LDB.GiveLine(26) & "</h4>")
                        oWriter.WriteLine("<table>")
                        oWriter.WriteLine("<tr>")
                        oWriter.WriteLine("<td class='header' style='width:100px'>" & LDB.GiveLine(5) & "</td><td class='header'>" & LDB.GiveLine(2) & "</td><td class='header'>" & "qx [kN/m]" & "</td><td class='header'>" & "qy [kN/m]" & "</td><td class='header'>" & "qz [kN/m]" & "</td><td class='header'>" & LDB.GiveLine(27) & "</td>")
                        oWriter.WriteLine("</tr>")

                        For Each oLoadObject In oModel.Elements
                            Select Case oLoadObject.GetType.Name
                                Case "clsContinuousTrapezoidalLoad"
                                    Dim oLoad As clsContinuousTrapezoidalLoad = DirectCast(oLoadObject, clsContinuousTrapezoidalLoad)

                                    If oLoad.TargetMember.Name = oMember.Name Then
                                        oWriter.WriteLine("<tr>")
                                        oWriter.WriteLine("<td>" & oLoad.Name & "</td>")
                                        oWriter.WriteLine("<td>" & clsTextConversion.NameToHtml(oLoad.TargetMember.Name) & "</td>")
                                        oWriter.WriteLine("<td>" & oLoad.XLoadStart / 1000 & " / " & oLoad.XLoadEnd / 1000 & "</td>")
                                        oWriter.WriteLine("<td>" & oLoad.YLoadStart / 1000 & " / " & oLoad.YLoadEnd / 1000 & "</td>")
                                        oWriter.WriteLine("<td>" & oLoad.ZLoadStart / 1000 & " / " & oLoad.ZLoadEnd / 1000 & "</td>")
                                        oWriter.WriteLine("<td>" & oLoad.IsProjectedLoad.ToString & "</td>")
                                        oWriter.WriteLine("</tr>")
                                    End If
                            End Select
                        Next
                        oWriter.WriteLine("</table>")
                    End If

                    oWriter.WriteLine("</table>")

                    oWriter.WriteLine("<h3>" & LDB.GiveLine(34) & "</h3>")
                    oWriter.WriteLine("<table>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td class='header' style='width:100px'>" & LDB.GiveLine(22) & "</td><td class='header'>" & "ux/" & LDB.GiveLine(32) & "</td><td class='header'>" & "uy/" & LDB.GiveLine(32) & "</td><td class='header'>" & "uz/" & LDB.GiveLine(32) & "</td><td class='header'>" & "rx/" & LDB.GiveLine(32) & "</td><td class='header'>" & "ry/" & LDB.GiveLine(32) & "</td><td class='header'>" & "rz/" & LDB.GiveLine(32) & "</td>")
                    oWriter.WriteLine("</tr>")

                    ' j = 0 handles the start node and j = 1 the end node. The same floors and
                    ' magnitude rule as the summary envelope apply, with combination names
                    ' HTML-converted.
                    For j As Integer = 0 To 1

                        Dim oNode As clsNode = Nothing
                        If j = 0 Then
                            oNode = oMember.StartNode
                        Else
                            oNode = oMember.EndNode
                        End If

                        Dim uxmax As String = ""
                        Dim uymax As String = ""
                        Dim uzmax As String = ""
                        Dim rxmax As String = ""
                        Dim rymax As String = ""
                        Dim rzmax As String = ""

                        Dim umaxx As Double = 0.000005
                        Dim umaxy As Double = 0.000005
                        Dim umaxz As Double = 0.000005
                        Dim rmaxx As Double = 0.000049
                        Dim rmaxy As Double = 0.000049
                        Dim rmaxz As Double = 0.000049

                        'Loop through load combinations
                        For i As Integer = 0 To _oDesignCode.LoadCombinations.Count - 1
                            'Loop through components
                            If Math.Abs(oNode.GetDofDeformation(0, i)) > Math.Abs(umaxx) Then
                                umaxx = oNode.GetDofDeformation(0, i)
                                uxmax = clsTextConversion.NameToHtml(_oDesignCode.LoadCombinations(i).Name)
                            End If
                            If Math.Abs(oNode.GetDofDeformation(1, i)) > Math.Abs(umaxy) Then
                                umaxy = oNode.GetDofDeformation(1, i)
                                uymax = clsTextConversion.NameToHtml(_oDesignCode.LoadCombinations(i).Name)
                            End If
                            If Math.Abs(oNode.GetDofDeformation(2, i)) > Math.Abs(umaxz) Then
                                umaxz = oNode.GetDofDeformation(2, i)
                                uzmax = clsTextConversion.NameToHtml(_oDesignCode.LoadCombinations(i).Name)
                            End If

                            If Math.Abs(oNode.GetDofDeformation(3, i)) > Math.Abs(rmaxx) Then
                                rmaxx = oNode.GetDofDeformation(3, i)
                                rxmax = clsTextConversion.NameToHtml(_oDesignCode.LoadCombinations(i).Name)
                            End If
                            If Math.Abs(oNode.GetDofDeformation(4, i)) > Math.Abs(rmaxy) Then
                                rmaxy = oNode.GetDofDeformation(4, i)
                                rymax = clsTextConversion.NameToHtml(_oDesignCode.LoadCombinations(i).Name)
                            End If
                            If Math.Abs(oNode.GetDofDeformation(5, i)) > Math.Abs(rmaxz) Then
                                rmaxz = oNode.GetDofDeformation(5, i)
                                rzmax = clsTextConversion.NameToHtml(_oDesignCode.LoadCombinations(i).Name)
                            End If
                        Next

                        oWriter.WriteLine("<tr>")
                        oWriter.WriteLine("<td>" & clsTextConversion.NameToHtml(oNode.Name) & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.00}", umaxx * 1000) & "/" & uxmax & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.00}", umaxy * 1000) & "/" & uymax & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.00}", umaxz * 1000) & "/" & uzmax & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.0000}", rmaxx) & "/" & rxmax & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.0000}", rmaxy) & "/" & rymax & "</td>")
                        oWriter.WriteLine("<td>" & String.Format("{0:0.0000}", rmaxz) & "/" & rzmax & "</td>")
                        oWriter.WriteLine("</tr>")

                    Next

                    oWriter.WriteLine("</table>")

                    'Write the ST-graps

                    oWriter.WriteLine("<h5>" & LDB.GiveLine(13) & "</h5>")
                    Dim oSelectedMember As clsBeam = oMember
                    oWriter.WriteLine("<table>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td><h5>" & LDB.GiveLine(14) & ": " & clsTextConversion.NameToHtml(oSelectedMember.Name) & "</h5></td>")
                    oWriter.WriteLine("</tr>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>" & LDB.GiveLine(15) & "</td>")
                    oWriter.WriteLine("</tr>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>")
                    ' Graph k = 0 to 5 is saved as "<GUID>_member<counter>_<k>.png". CreateGraph
                    ' gets the absolute path while the page refers to the bare file name, so the
                    ' page must stay in the report folder beside its images.
                    Dim STGraph As String = _GUID & "_member" & iCounter & "_0.png"
                    ' Graphs 0 to 2 are labelled in kN and graphs 3 to 5 in kNm, all plotted
                    ' against position in metres.
                    oUIControl.CreateGraph(oSelectedMember, 0, "kN", "Position [m]", IO.Path.Combine(_sReportFolder, STGraph))
                    oWriter.WriteLine("<img src='" & STGraph & "'")
                    oWriter.WriteLine("</td>")
                    oWriter.WriteLine("</tr>")

                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>" & LDB.GiveLine(16) & "</td>")
                    oWriter.WriteLine("</tr>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>")
                    STGraph = _GUID & "_member" & iCounter & "_1.png"
                    oUIControl.CreateGraph(oSelectedMember, 1, "kN", "Position [m]", IO.Path.Combine(_sReportFolder, STGraph))
                    oWriter.WriteLine("<img src='" & STGraph & "'")
                    oWriter.WriteLine("</td>")
                    oWriter.WriteLine("</tr>")

                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>" & LDB.GiveLine(17) & "</td>")
                    oWriter.WriteLine("</tr>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>")
                    STGraph = _GUID & "_member" & iCounter & "_2.png"
                    oUIControl.CreateGraph(oSelectedMember, 2, "kN", "Position [m]", IO.Path.Combine(_sReportFolder, STGraph))
                    oWriter.WriteLine("<img src='" & STGraph & "'")
                    oWriter.WriteLine("</td>")
                    oWriter.WriteLine("</tr>")

                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>" & LDB.GiveLine(18) & "</td>")
                    oWriter.WriteLine("</tr>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>")
                    STGraph = _GUID & "_member" & iCounter & "_3.png"
                    oUIControl.CreateGraph(oSelectedMember, 3, "kNm", "Position [m]", IO.Path.Combine(_sReportFolder, STGraph))
                    oWriter.WriteLine("<img src='" & STGraph & "'")
                    oWriter.WriteLine("</td>")
                    oWriter.WriteLine("</tr>")

                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>" & LDB.GiveLine(19) & "</td>")
                    oWriter.WriteLine("</tr>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>")
                    STGraph = _GUID & "_member" & iCounter & "_4.png"
                    oUIControl.CreateGraph(oSelectedMember, 4, "kNm", "Position [m]", IO.Path.Combine(_sReportFolder, STGraph))
                    oWriter.WriteLine("<img src='" & STGraph & "'")
                    oWriter.WriteLine("</td>")
                    oWriter.WriteLine("</tr>")

                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>" & LDB.GiveLine(20) & "</td>")
                    oWriter.WriteLine("</tr>")
                    oWriter.WriteLine("<tr>")
                    oWriter.WriteLine("<td>")
                    STGraph = _GUID & "_member" & iCounter & "_5.png"
                    oUIControl.CreateGraph(oSelectedMember, 5, "kNm", "Position [m]", IO.Path.Combine(_sReportFolder, STGraph))
                    oWriter.WriteLine("<img src='" & STGraph & "'")
                    oWriter.WriteLine("</td>")
                    oWriter.WriteLine("</tr>")

                    oWriter.WriteLine("</table>")

                    ' Raised once per beam after its six graphs, inside the same Using block.
                    iCounter += 1
                End Using
                ' With duplicate beam names the first page stays registered; a later page is still
                ' written but cannot be reached by name.
                If Not StaticsReportFiles.ContainsKey(oMember.Name) Then
                    _StaticsReportFiles.Add(oMember.Name, _StaticsDetailReportFile)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Wraps each recorded page in html, head with the stylesheet link, and body. Each call adds
    ''' one more wrapper, so it must run only once per load; the dictionary itself is only read.
    ''' </summary>
    Private Sub AddHTMLTags(ByRef reports As Dictionary(Of String, String))
        Dim sRelPath As String = BrimevioFileIO.clsPaths.GetResourcesPath
        If Not sRelPath.EndsWith("\") Then sRelPath &= "\"

        Dim sCSS As String = "file:///" & sRelPath & "Report\report.css"
        sCSS = sCSS.Replace("\", "/")
        sCSS = sCSS.Replace(" ", "%20")

        'Add needed HTML tags to all reportfiles
        For Each sValue As String In reports.Values
            Dim sTotalText As String = ""
            ' The reader is closed before the writer opens the same path, because StreamWriter
            ' truncates the file; opening the writer first would lose the content.
            Using sr As IO.StreamReader = New IO.StreamReader(sValue)
                sTotalText = sr.ReadToEnd
            End Using
            Using oWriter As New StreamWriter(sValue)
                oWriter.WriteLine("<html>")
                oWriter.WriteLine("<head>")
                oWriter.WriteLine("<link href='" & sCSS & "' rel='stylesheet' type='text/css'>")
                oWriter.WriteLine("</head>")
                oWriter.WriteLine("<body class='general'>")
                oWriter.WriteLine(sTotalText)
                oWriter.WriteLine("</body>")
                oWriter.WriteLine("</html>")
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Builds one page holding every statics fragment: it writes the head and opening body, appends
    ''' each fragment in dictionary order, and appends the closing tags last.
    ''' </summary>
    Private Sub CreateStaticsAllReport()
        Me._StaticsAllFile = IO.Path.Combine(_sReportFolder, System.Guid.NewGuid.ToString & ".html")

        'Get the resources path
        Dim sRelPath As String = BrimevioFileIO.clsPaths.GetResourcesPath
        If Not sRelPath.EndsWith("\") Then sRelPath &= "\"

        Dim sCSS As String = "file:///" & sRelPath & "Report\report.css"
        sCSS = sCSS.Replace("\", "/")
        sCSS = sCSS.Replace(" ", "%20")

        ' Created without append, so any file left at the same path would be overwritten.
        Using oWriter As New StreamWriter(_StaticsAllFile)
            oWriter.WriteLine("<html>")
            oWriter.WriteLine("<head>")
            oWriter.WriteLine("<link href='" & sCSS & "' rel='stylesheet' type='text/css'>")
            oWriter.WriteLine("</head>")
            oWriter.WriteLine("<body class='general'>")

        End Using

        For Each oPair As KeyValuePair(Of String, String) In _StaticsReportFiles
            'read the file and add the text
            Dim sSourceFile As String = oPair.Value
            Dim sTotalText As String = ""
            Using sr As IO.StreamReader = New IO.StreamReader(sSourceFile)
                sTotalText = sr.ReadToEnd
            End Using
            ' Each fragment opens its own writer in append mode, so earlier content stays in
            ' place.
            Using sw As IO.StreamWriter = New StreamWriter(_StaticsAllFile, True)
                sw.Write(sTotalText)
            End Using
        Next

        Using oWriter As New StreamWriter(_StaticsAllFile, True)
            oWriter.WriteLine("</body>")
            oWriter.WriteLine("</html>")
        End Using

    End Sub

    ''' <summary>
    ''' Joins the chosen reports into one new file and shows it. General reports come first in the
    ''' requested order, then statics, simple and full reports for the chosen members, grouped by
    ''' kind rather than by member. An object that is not ReportsToShow is ignored. Each source is a
    ''' complete page, so the result holds several pages back to back.
    ''' </summary>
    Private Sub ShowReports(ByVal oObject As Object)
        If TypeOf oObject Is ReportsToShow Then
            Dim oRep As ReportsToShow = DirectCast(oObject, ReportsToShow)


            ' Every call creates a new GUID-named file, so earlier joined files stay in the
            ' folder.
            Dim sReportFile As String = IO.Path.Combine(_sReportFolder, System.Guid.NewGuid.ToString & ".html")
            Dim sTotalText As String = ""
            ' Only "Statics", "Summary" and "Material list" are recognised; "Statics" reads the
            ' caller-supplied StaticsReportFile.
            For Each sReport As String In oRep.GeneralReports
                'Add the general reports one by one
                If sReport = "Statics" Then
                    Using sr As IO.StreamReader = New IO.StreamReader(_StaticsReportFile)
                        sTotalText &= sr.ReadToEnd
                    End Using
                ElseIf sReport = "Summary" Then
                    Using sr As IO.StreamReader = New IO.StreamReader(_SummaryReportFile)
                        sTotalText &= sr.ReadToEnd
                    End Using
                ElseIf sReport = "Material list" Then
                    Using sr As IO.StreamReader = New IO.StreamReader(_MaterialListFile)
                        sTotalText &= sr.ReadToEnd
                    End Using
                End If

            Next
            ' Example: {B1: Full and Statics, B2: Simple} joins B1 statics, then B2 simple, then
            ' B1 full.
            For Each oPair As KeyValuePair(Of String, List(Of String)) In oRep.BeamReports
                'Add statics reports, if member have statics report
                If _StaticsReportFiles.ContainsKey(oPair.Key) Then
                    If oPair.Value.Contains("Statics") Then
                        'read the file and add the text
                        Dim sSourceFile As String = _StaticsReportFiles(oPair.Key)
                        Using sr As IO.StreamReader = New IO.StreamReader(sSourceFile)
                            sTotalText &= sr.ReadToEnd
                        End Using
                    End If
                End If
            Next
            For Each oPair As KeyValuePair(Of String, List(Of String)) In oRep.BeamReports
                'Add the simple reports
                If _colReportFiles.ContainsKey(oPair.Key) Then
                    If oPair.Value.Contains("Simple") Then
                        Dim sSourceFile As String = _colReportFiles(oPair.Key).SimpleReportPath
                        Using sr As IO.StreamReader = New IO.StreamReader(sSourceFile)
                            sTotalText &= sr.ReadToEnd
                        End Using
                    End If
                End If
            Next
            For Each oPair As KeyValuePair(Of String, List(Of String)) In oRep.BeamReports
                'Add the full reports
                If _colReportFiles.ContainsKey(oPair.Key) Then
                    If oPair.Value.Contains("Full") Then
                        Dim sSourceFile As String = _colReportFiles(oPair.Key).ReportPath
                        Using sr As IO.StreamReader = New IO.StreamReader(sSourceFile)
                            sTotalText &= sr.ReadToEnd
                        End Using
                    End If
                End If
            Next

            Using sw As IO.StreamWriter = New StreamWriter(sReportFile)
                sw.Write(sTotalText)
            End Using

            ' The viewer switches to the joined file directly, and PrintReportFile keeps the same
            ' path for the caller.
            _PrintReportFile = sReportFile
            ReportControl1.HTMLFile = _PrintReportFile
        End If

    End Sub


End Class
