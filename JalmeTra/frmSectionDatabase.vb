' Lets the user browse steel, timber or concrete cross-section libraries, inspect one section and
' pick it for the model. The material type chooses a pair of text files: one from the resources
' folder and one from the user's roaming folder. ReadSections parses both files into a two-level
' tree of group headers and section names. Selecting a section reads it through clsSection, fills
' the property list, sets SectionToModel and repaints two picture boxes, one with the outline and
' one with a bar diagram of shape ratios. Load reads oLanguage, MaterialType and CurrentSection,
' so these are set before the form is shown; Cancelled and SectionToModel carry the result after
' it closes.
Imports BrimevioFileIO.clsPaths
Imports System.IO

Public Class frmSectionDatabase
    ''' <summary>
    ''' Bar diagram reused across paints of PictureEvaluation; UpdateLanguage sets its Descriptions
    ''' once and each paint refills its Ratios, so the seven descriptions line up with the seven
    ''' ratios by position.
    ''' </summary>
    Private oDiagram As New BarDiagram
    ''' <summary>
    ''' When non-empty, a group becomes a tree root only if its SectionType value matches one of
    ''' these strings, compared case-insensitively; when empty, every group header becomes a root.
    ''' </summary>
    Public Filters As New List(Of String)
    ''' <summary>
    ''' Values double as ComboBox_Type indices (Steel 0, Timber 1, Concrete 2), so their order must
    ''' match the order of SectionTypeNames.
    ''' </summary>
    Public Enum MaterialTypes
        Steel
        Timber
        Concrete
        ''' <summary>
        ''' Alias with the same value as Concrete, 2, so it selects the same combo entry and the
        ''' same section files.
        ''' </summary>
        clsSectionConcrete = Concrete
    End Enum
    ''' <summary>
    ''' Language line numbers passed to oLanguage.GiveLine to fill ComboBox_Type, in enum order.
    ''' </summary>
    Private SectionTypeNames As Integer() = New Integer() {573, 574, 575}
    Private Countries As Integer() = New Integer() {572}
    Private _oLanguage As LanguageDataBase
    Public Property oLanguage() As LanguageDataBase
        Get
            Return Me._oLanguage
        End Get
        Set(value As LanguageDataBase)
            Me._oLanguage = value
        End Set
    End Property
    Private _eMaterialType As MaterialTypes
    ''' <summary>
    ''' Also used directly as the ComboBox_Type index; setting it alone does not reload the tree,
    ''' ReadSections has to be called afterwards.
    ''' </summary>
    Public Property MaterialType() As MaterialTypes
        Get
            Return Me._eMaterialType
        End Get
        Set(value As MaterialTypes)
            Me._eMaterialType = value
        End Set
    End Property
    ''' <summary>
    ''' While False, ComboBox_Type_SelectedIndexChanged ignores index changes; code that sets the
    ''' index itself turns this off so the tree is not reloaded twice.
    ''' </summary>
    Private _bAllowUpdate As Boolean = True
    Public Property AllowUpdate() As Boolean
        Get
            Return Me._bAllowUpdate
        End Get
        Set(value As Boolean)
            Me._bAllowUpdate = value
        End Set
    End Property
    ''' <summary>
    ''' Starts True, so any close that does not go through CloseForm reports a cancel; only
    ''' CloseForm sets it False.
    ''' </summary>
    Private _bCancelled As Boolean = True
    Public Property Cancelled() As Boolean
        Get
            Return Me._bCancelled
        End Get
        Set(value As Boolean)
            Me._bCancelled = value
        End Set
    End Property
    ''' <summary>
    ''' Group of the chosen section, as the root text with brackets removed; empty when nothing is
    ''' chosen, which PictureBox_SectionPlot_Paint treats as nothing to draw.
    ''' </summary>
    Private _szSelectedGroup As String = ""
    Public Property SelectedGroup() As String
        Get
            Return Me._szSelectedGroup
        End Get
        Set(value As String)
            Me._szSelectedGroup = value
        End Set
    End Property
    Private _szSelectedSection As String = ""
    Public Property SelectedSection() As String
        Get
            Return Me._szSelectedSection
        End Get
        Set(value As String)
            Me._szSelectedSection = value
        End Set
    End Property
    ''' <summary>
    ''' Section handed back to the caller; DisplayProperties sets it on every section selection, and
    ''' the close button clears it.
    ''' </summary>
    Private _oSectionToModel As clsSection = Nothing
    Public Property SectionToModel() As JalmeTra.clsSection
        Get
            Return Me._oSectionToModel
        End Get
        Set(value As JalmeTra.clsSection)
            Me._oSectionToModel = value
        End Set
    End Property
    ''' <summary>
    ''' Section supplied by the caller; shown in TextBox_CurrentSection and returned by CloseForm
    ''' when no other section was picked.
    ''' </summary>
    Private _oCurrentSection As clsSection = Nothing
    Public Property CurrentSection() As JalmeTra.clsSection
        Get
            Return Me._oCurrentSection
        End Get
        Set(value As JalmeTra.clsSection)
            Me._oCurrentSection = value
        End Set
    End Property

    ''' <summary>
    ''' Cancel path: marks the dialog cancelled and drops any picked section, so the caller gets
    ''' nothing back.
    ''' </summary>
    Private Sub Button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cancelled = True
        Me.SectionToModel = Nothing
        Me.Close()
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        CloseForm()
    End Sub
    ''' <summary>
    ''' Accept path used by OK and by double-clicking a section. A section picked in the tree,
    ''' already stored in SectionToModel by DisplayProperties, wins. Otherwise CurrentSection is
    ''' returned, and its group and name are copied into the selection. With neither, the form
    ''' closes with Cancelled False and SectionToModel Nothing.
    ''' </summary>
    Private Sub CloseForm()
        Me.Cancelled = False
        If Me.SectionToModel Is Nothing Then
            If Not Me.CurrentSection Is Nothing Then
                Me.SectionToModel = Me.CurrentSection
                Me.SelectedGroup = Me.CurrentSection.GroupName
                Me.SelectedSection = Me.CurrentSection.Name
                Me.Close()
            Else
                Me.Close()
            End If
        Else
            Me.Close()

        End If

    End Sub
    ''' <summary>
    ''' The current-section box and OK button are shown only when a CurrentSection was supplied.
    ''' AllowUpdate is off while the combo index is set from MaterialType, so the change handler
    ''' does not reload; ReadSections then runs once explicitly. The selection is cleared so the
    ''' pictures start empty.
    ''' </summary>
    Private Sub frmSectionDatabase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateLanguage()
        Me.AllowUpdate = False
        If Not CurrentSection Is Nothing Then
            Label_CurrentSection.Visible = True
            TextBox_CurrentSection.Visible = True
            TextBox_CurrentSection.Text = Me.CurrentSection.Name
            Button_OK.Visible = True

        Else
            Button_OK.Visible = False
            Label_CurrentSection.Visible = False
            TextBox_CurrentSection.Visible = False
        End If

        Me.SelectedGroup = ""
        Me.SelectedSection = ""
        ComboBox_Type.SelectedIndex = Me.MaterialType
        Me.AllowUpdate = True
        ReadSections()


    End Sub
    ''' <summary>
    ''' Does nothing when oLanguage is Nothing, which leaves the designer texts in place. Both
    ''' section buttons receive the same text. The seven diagram descriptions must stay in the same
    ''' order as the ratios added in PictureBoxEvaluationPaint.
    ''' </summary>
    Public Sub UpdateLanguage()
        If Not oLanguage Is Nothing Then
            Me.Text = oLanguage.GiveLine(568)
            Me.GroupBox_SectionLibraries.Text = oLanguage.GiveLine(569)
            Me.GroupBox_SelectedSection.Text = oLanguage.GiveLine(577)
            ColumnHeader_Property.Text = oLanguage.GiveLine(579)
            ColumnHeader_Value.Text = oLanguage.GiveLine(580)
            ColumnHeader_Description.Text = oLanguage.GiveLine(581)
            Button_OK.Text = oLanguage.GiveLine(582)
            Label_CurrentSection.Text = oLanguage.GiveLine(585)
            Button_SectionMinus.Text = oLanguage.GiveLine(586)
            Button_SectionPlus.Text = oLanguage.GiveLine(586)
            UpdateComboBox_Type()
            oDiagram.Descriptions.Clear()
            oDiagram.Descriptions.Add(oLanguage.GiveLine(605))
            oDiagram.Descriptions.Add(oLanguage.GiveLine(606))
            oDiagram.Descriptions.Add(oLanguage.GiveLine(607))
            oDiagram.Descriptions.Add(oLanguage.GiveLine(608))
            oDiagram.Descriptions.Add(oLanguage.GiveLine(609))
            oDiagram.Descriptions.Add(oLanguage.GiveLine(610))
            oDiagram.Descriptions.Add(oLanguage.GiveLine(611))
            oDiagram.VerticalLabelText = ""
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the type list in the current language and reselects MaterialType, because clearing
    ''' the items drops the selection.
    ''' </summary>
    Private Sub UpdateComboBox_Type()

        ComboBox_Type.Items.Clear()
        For Each ID As Integer In Me.SectionTypeNames
            ComboBox_Type.Items.Add(oLanguage.GiveLine(ID))

        Next
        ComboBox_Type.SelectedIndex = Me.MaterialType

    End Sub
    ''' <summary>
    ''' Clears the tree and fills it from the resource library file first, then from the user file
    ''' for the same material, so user groups follow the built-in ones. Both files share one format:
    ''' a bracketed line starts a group, key=value lines under it name sections, and a '[default
    ''' section]' block is skipped up to the next blank line. Both files are opened with
    ''' StreamReader, so both must exist for the tree to load.
    ''' </summary>
    Public Sub ReadSections()
        Dim SearchLine As String

        Me.TreeView_Sections.Nodes.Clear()
        Dim PrimPath As String = GetResourcesPath()
        Dim SecPath As String = GetUserRoamingApplicationDataFolder()

        If Me.MaterialType = MaterialTypes.Steel Then
            PrimPath &= "SteelSections.txt"
            SecPath &= "UserSteelSections.txt"
        End If
        If Me.MaterialType = MaterialTypes.Timber Then
            PrimPath &= "TimberSections.txt"
            SecPath &= "UserTimberSections.txt"
        End If
        If Me.MaterialType = MaterialTypes.Concrete Then
            PrimPath &= "ConcreteSections.txt"
            SecPath &= "UserConcreteSections.txt"
        End If

        Using reader As New StreamReader(PrimPath)
            Dim current_node As System.Windows.Forms.TreeNode = Nothing
            Do
                SearchLine = Trim(reader.ReadLine)
                If SearchLine <> "" Or Not SearchLine.StartsWith("#") Then
                    ' The default block is consumed line by line until an empty line or the end of
                    ' the file, so its keys never become sections.
                    If SearchLine.ToLower = "[default section]" Then
                        Do
                            SearchLine = Trim(reader.ReadLine)
                        Loop Until SearchLine = "" Or reader.EndOfStream
                    ElseIf SearchLine.StartsWith("[") And SearchLine.EndsWith("]") Then
                        If Filters.Count = 0 Then
                            current_node = AddRoot(TreeView_Sections, SearchLine)
                        Else
                            ' With filters set, the reader moves ahead to the group's SectionType
                            ' line and takes the text after '='. Any lines between the header and
                            ' that line are consumed without being read as sections. Example:
                            ' 'SectionType = IWelded' gives 'iwelded', which is compared with each
                            ' filter in lower case.
                            Dim tmpName As String = SearchLine
                            Do
                                SearchLine = Trim(reader.ReadLine)
                            Loop Until SearchLine.StartsWith("SectionType") Or reader.EndOfStream
                            Dim ID As String = SearchLine.Split("=")(1).Trim.ToLower
                            For Each s As String In Filters
                                If s.ToLower = ID Then
                                    current_node = AddRoot(TreeView_Sections, tmpName)
                                    Exit For
                                End If
                            Next
                        End If

                    Else
                        ' A section name is the trimmed text before '='; section lines that come
                        ' before any accepted header have no node to join and are dropped.
                        If IsSectionLine(SearchLine) Then
                            If Not current_node Is Nothing Then
                                Dim pp As String() = SearchLine.Split("=")
                                If pp.GetUpperBound(0) > 0 Then
                                    Dim sectionName As String = pp(0)
                                    sectionName = sectionName.Trim
                                    current_node.Nodes.Add(sectionName)
                                End If
                            End If
                        End If

                    End If
                End If
            Loop Until reader.EndOfStream

        End Using
        Using reader As New StreamReader(SecPath)
            ' The user file gets its own current_node starting at Nothing, so its sections never
            ' attach to a built-in group.
            Dim current_node As System.Windows.Forms.TreeNode = Nothing
            Do
                SearchLine = Trim(reader.ReadLine)
                If SearchLine <> "" Or Not SearchLine.StartsWith("#") Then
                    If SearchLine.ToLower = "[default section]" Then
                        Do
                            SearchLine = Trim(reader.ReadLine)
                        Loop Until SearchLine = "" Or reader.EndOfStream
                    ElseIf SearchLine.StartsWith("[") And SearchLine.EndsWith("]") Then
                        If Filters.Count = 0 Then
                            current_node = AddRoot(TreeView_Sections, SearchLine)
                        Else
                            Dim tmpName As String = SearchLine
                            Do
                                SearchLine = Trim(reader.ReadLine)
                            Loop Until SearchLine.StartsWith("SectionType") Or reader.EndOfStream
                            Dim ID As String = SearchLine.Split("=")(1).Trim.ToLower
                            For Each s As String In Filters
                                If s.ToLower = ID Then
                                    current_node = AddRoot(TreeView_Sections, tmpName)
                                    Exit For
                                End If
                            Next
                        End If

                    Else
                        If IsSectionLine(SearchLine) Then
                            If Not current_node Is Nothing Then
                                Dim pp As String() = SearchLine.Split("=")
                                If pp.GetUpperBound(0) > 0 Then
                                    Dim sectionName As String = pp(0)
                                    sectionName = sectionName.Trim
                                    current_node.Nodes.Add(sectionName)
                                End If
                            End If
                        End If

                    End If
                End If
            Loop Until reader.EndOfStream

        End Using
    End Sub
    ''' <summary>
    ''' Returns True for a non-comment key=value line whose key is not one of the group metadata
    ''' keys; a line without '=' is never a section. Example: 'S1 = ...' gives key 'S1' and True,
    ''' while 'Parameters = ...' gives False. Key matching is case-sensitive.
    ''' </summary>
    Public Function IsSectionLine(ByVal szLine As String) As Boolean
        If szLine.StartsWith("#") Then Return False
        Dim pp As String() = szLine.Split("=")
        If pp.GetUpperBound(0) > 0 Then
            Dim var As String = pp(0)
            var = var.Trim
            Select Case var
                Case "Icon16x16" : Return False
                Case "Icon32x32" : Return False
                Case "Parameters" : Return False
                Case "Descriptions" : Return False
                Case "Shapefile" : Return False
                Case "SectionType" : Return False
                Case Else
                    Return True
            End Select
        End If
        Return False
    End Function
    ''' <summary>
    ''' Strips every square bracket from the header, so '[Group]' is shown and later matched as
    ''' 'Group', and returns the new root node.
    ''' </summary>
    Private Function AddRoot(ByVal oTree As System.Windows.Forms.TreeView, ByVal szName As String) As Object
        szName = szName.Replace("[", "")
        szName = szName.Replace("]", "")
        Dim tn As System.Windows.Forms.TreeNode
        tn = oTree.Nodes.Add(szName)

        Return tn
    End Function

    ''' <summary>
    ''' Only child nodes, which are sections, change the selection; clicking a group root leaves the
    ''' previous selection and pictures as they were. The backing fields are written before
    ''' DisplayProperties, which also sets SectionToModel, and both pictures are invalidated so they
    ''' redraw for the new section.
    ''' </summary>
    Private Sub TreeView_Sections_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Sections.AfterSelect
        Dim tv As System.Windows.Forms.TreeView = CType(sender, System.Windows.Forms.TreeView)
        Dim tn As System.Windows.Forms.TreeNode = tv.SelectedNode
        If Not (tn Is Nothing) Then
            If tn.Level > 0 Then
                Me._szSelectedGroup = tn.Parent.Text
                Me._szSelectedSection = tn.Text
                DisplayProperties(Me._szSelectedGroup, Me._szSelectedSection)
                PictureBox_SectionPlot.Invalidate()
                PictureEvaluation.Invalidate()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Double-clicking a section, that is a node with a parent, accepts it as if OK were pressed;
    ''' root nodes are ignored here.
    ''' </summary>
    Private Sub TreeView_Sections_DoubleClick() Handles TreeView_Sections.DoubleClick
        If Not Me.TreeView_Sections.SelectedNode Is Nothing Then
            If Not Me.TreeView_Sections.SelectedNode.Parent Is Nothing Then
                Me.CloseForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the section from the library by group, material and name, lists its parameters as
    ''' name, value and description, and stores it as SectionToModel so CloseForm returns it.
    ''' </summary>
    Private Sub DisplayProperties(ByVal szGroup As String, ByVal szSection As String)
        ListView_Properties.Items.Clear()
        Dim Section As New clsSection
        Section.ReadSectionFromFile(szGroup, Me.MaterialType, szSection, "")


        Dim oLII As ListViewItem = New ListViewItem
        Dim oLSIDescription As System.Windows.Forms.ListViewItem.ListViewSubItem = New ListViewItem.ListViewSubItem
        Dim oLSIValue As ListViewItem.ListViewSubItem = New ListViewItem.ListViewSubItem
        Dim oLSIUnit As ListViewItem.ListViewSubItem = New ListViewItem.ListViewSubItem

        For Each prm In Section.Parameters
            Dim oPRM As clsParameter = CType(prm, clsParameter)
            ' Parameters sy, sz, qy and qz are left out of the list, compared case-insensitively.
            If oPRM.Name.ToLower <> "sy" And oPRM.Name.ToLower <> "sz" And oPRM.Name.ToLower <> "qy" And oPRM.Name.ToLower <> "qz" Then
                oLII = New ListViewItem
                oLSIDescription = New ListViewItem.ListViewSubItem
                oLII.Text = oPRM.Name
                oLSIValue = New ListViewItem.ListViewSubItem
                oLSIValue.Text = oPRM.Value
                oLSIDescription.Text = GetParameterDescription(oPRM.Name)
                oLII.SubItems.Add(oLSIValue)
                oLII.SubItems.Add(oLSIDescription)
                ListView_Properties.Items.Add(oLII)
            End If
        Next
        Me.SectionToModel = Section

    End Sub

    ''' <summary>
    ''' Maps a parameter name, case-insensitively, to its translated text followed by a unit in
    ''' brackets; for example 'Iy' gives the GiveLine(1397) text plus ' [m4]'. Unknown names, and wz
    ''' and wy, return an empty string. w and w2 share one text.
    ''' </summary>
    Private Function GetParameterDescription(ByVal ParameterName As String) As String
        Dim tmp As String = ""
        ParameterName = ParameterName.ToLower

        Select Case ParameterName
            Case "a"
                tmp = oLanguage.GiveLine(1391) & " [m2]"
            Case "alp"
                tmp = oLanguage.GiveLine(1392) & " [deg]"
            Case "ls"
                tmp = oLanguage.GiveLine(1393) & " [m]"
            Case "wpc"
                tmp = oLanguage.GiveLine(1394) & " [m6]"
            Case "wg"
                tmp = oLanguage.GiveLine(1395) & " [kg / m]"
            Case "iz"
                tmp = oLanguage.GiveLine(1396) & " [m4]"
            Case "iy"
                tmp = oLanguage.GiveLine(1397) & " [m4]"
            Case "ix"
                tmp = oLanguage.GiveLine(1398) & " [m4]"
            Case "wz"
                tmp = ""
            Case "wy"
                tmp = ""
            Case "wt"
                tmp = oLanguage.GiveLine(1399) & " [m3]"
            Case "h"
                tmp = oLanguage.GiveLine(1400) & " [m]"
            Case "w"
                tmp = oLanguage.GiveLine(1401) & " [m]"
            Case "w2"
                tmp = oLanguage.GiveLine(1401) & " [m]"
            Case "g"
                tmp = oLanguage.GiveLine(1402) & " [m]"
            Case "tw"
                tmp = oLanguage.GiveLine(1403) & " [m]"
            Case "tf"
                tmp = oLanguage.GiveLine(1404) & " [m]"
            Case "ri"
                tmp = oLanguage.GiveLine(1405) & " [m]"
            Case "ro"
                tmp = oLanguage.GiveLine(1406) & " [m]"
            Case "ch"
                tmp = oLanguage.GiveLine(1413) & " [m]"
            Case "wply"
                tmp = oLanguage.GiveLine(1407) & " [m3]"
            Case "wplz"
                tmp = oLanguage.GiveLine(1408) & " [m3]"
            Case "epy"
                tmp = oLanguage.GiveLine(1409) & " [m]"
            Case "eny"
                tmp = oLanguage.GiveLine(1410) & " [m]"
            Case "enz"
                tmp = oLanguage.GiveLine(1411) & " [m]"
            Case "epz"
                tmp = oLanguage.GiveLine(1412) & " [m]"

        End Select
        Return tmp
    End Function
    ''' <summary>
    ''' Rebuilds the selected section on every paint and scores its shape against a solid w by h
    ''' rectangle, drawing seven ratios in the order of the diagram descriptions. Nothing is drawn
    ''' when the section has no outline segments.
    ''' </summary>
    Private Sub PictureBoxEvaluationPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureEvaluation.Paint
        Dim oSection As clsSection = _
             New clsSection(Me.MaterialType, Me.SelectedGroup, Me.SelectedSection, "")

        Dim g As Graphics = e.Graphics

        If oSection.Shape.Segments.Count = 0 Then Exit Sub

        oDiagram.Width = PictureEvaluation.Width - 5
        oDiagram.Height = PictureEvaluation.Height - 5
        ' Ikka is w·h³/12, the second moment of area of a solid rectangle with the section's outer
        ' width and height; IwS and IwW compare Iy and Iz with it, damped by the power 0.3.
        Dim Ikka As Double = oSection.w * oSection.h ^ 3 / 12
        Dim IwS As Double = (oSection.Iy / Ikka) ^ 0.3
        Dim IwW As Double = (oSection.Iz / Ikka) ^ 0.3
        ' b2 is the solid-rectangle torsion coefficient for the aspect ratio h/w. Example: h 0.3
        ' and w 0.15 give b1 2, so b2 is 0.229.
        Dim b1 As Double = oSection.h / oSection.w
        Dim b2 As Double
        If b1 <= 1.25 Then b2 = 0.141
        If b1 > 1.25 And b1 <= 1.75 Then b2 = 0.196
        If b1 > 1.75 And b1 <= 2.5 Then b2 = 0.229
        If b1 > 2.5 And b1 <= 3.5 Then b2 = 0.263
        If b1 > 3.5 And b1 <= 5 Then b2 = 0.281
        If b1 > 5 And b1 <= 7 Then b2 = 0.298
        If b1 > 7 And b1 <= 9 Then b2 = 0.307
        If b1 > 9 And b1 <= 11 Then b2 = 0.312
        If b1 > 11 Then b2 = 0.333
        ' I_omega is the solid-rectangle torsion constant b2·h·w³; Iomegakka compares the
        ' section's It with it, damped by the power 0.4.
        Dim I_omega As Double = b2 * oSection.h * oSection.w ^ 3
        Dim Iomegakka As Double = (oSection.It / I_omega) ^ 0.4
        ' Ikka0 is the elastic section modulus of the reference rectangle, that is Ikka divided by
        ' half its height.
        Dim Ikka0 As Double = Ikka / (oSection.h * 0.5)
        Dim onz As Double
        ' The larger of enZ and epZ, and of enY and epY, is used, so Iy/onz and Iz/ony take the
        ' smaller of the two possible quotients.
        If oSection.enZ >= oSection.epZ Then
            onz = oSection.enZ
        Else
            onz = oSection.epZ
        End If
        Dim ony As Double
        If oSection.enY >= oSection.epY Then
            ony = oSection.enY
        Else
            ony = oSection.epY
        End If
        Dim Ikka1 As Double = (oSection.Iy / onz / Ikka0) ^ 0.3
        Dim Ikka2 As Double = (oSection.Iz / ony / Ikka0) ^ 0.3
        Dim WyMin As Double = I_omega / oSection.w * 1.3925
        Dim It As Double = oSection.It

        ' PinnaWt depends on the section type. Solid and open shapes divide It by the larger of tf
        ' and tw, or by the smaller of w and h. Round shapes divide It by half of w. Closed hollow
        ' shapes use 2·Aw·t with the smaller wall thickness, where Aw is the area enclosed at
        ' mid-wall.
        Dim PinnaWt As Double
        Select Case oSection.SectionType
            Case clsSection.SectionTypes.HotRolledRoundBar, clsSection.SectionTypes.HotRolledTube, clsSection.SectionTypes.ColdFormedTube
                PinnaWt = It / (oSection.w * 0.5)
            Case clsSection.SectionTypes.HotRolledRectangleBar
                If oSection.h >= oSection.w Then PinnaWt = It / oSection.w
                If oSection.w > oSection.h Then PinnaWt = It / oSection.h
            Case clsSection.SectionTypes.IHotrolledDin, clsSection.SectionTypes.IHotrolledparallel, clsSection.SectionTypes.IWelded
                If oSection.tf >= oSection.tw Then PinnaWt = It / oSection.tf
                If oSection.tf < oSection.tw Then PinnaWt = It / oSection.tw
            Case clsSection.SectionTypes.UHotRolledDin, clsSection.SectionTypes.UParallelHotRolled, clsSection.SectionTypes.CWelded
                If oSection.tf >= oSection.tw Then PinnaWt = It / oSection.tf
                If oSection.tf < oSection.tw Then PinnaWt = It / oSection.tw
            Case clsSection.SectionTypes.UChannelColdFormed
                PinnaWt = It / (oSection.tw)
            Case clsSection.SectionTypes.HotRolledTee
                If oSection.tf >= oSection.tw Then PinnaWt = It / oSection.tf
                If oSection.tf < oSection.tw Then PinnaWt = It / oSection.tw
            Case clsSection.SectionTypes.HotRolledAngle
                If oSection.tf >= oSection.tw Then PinnaWt = It / oSection.tf
                If oSection.tf < oSection.tw Then PinnaWt = It / oSection.tw
            Case clsSection.SectionTypes.SHSColdFormed, clsSection.SectionTypes.RHSColdFormed, clsSection.SectionTypes.RHSHotRolled, clsSection.SectionTypes.SHSHotRolled

                ' r_m is the mid-wall corner radius; r_m²·(4−π) removes the corner area that four
                ' rounded corners leave out of the mid-wall rectangle.
                Dim r_m As Double = (oSection.ro + oSection.ri) / 2
                Dim Aw As Double = (oSection.h - oSection.tf) * (oSection.w - oSection.tw) - r_m ^ 2 * (4 - Math.PI)
                If oSection.tf >= oSection.tw Then PinnaWt = 2 * Aw * oSection.tw
                If oSection.tf < oSection.tw Then PinnaWt = 2 * Aw * oSection.tf
            Case clsSection.SectionTypes.BoxWelded

                Dim Aw As Double = (oSection.h - oSection.tf) * (oSection.w - 2 * oSection.g - oSection.tw)
                PinnaWt = 2 * Aw * oSection.tw

            Case Else
                If oSection.h >= oSection.w Then PinnaWt = It / oSection.w
                If oSection.w > oSection.h Then PinnaWt = It / oSection.h
        End Select
        ' IkkaT compares PinnaWt with WyMin, damped by a square root.
        Dim IkkaT As Double = (PinnaWt / WyMin) ^ 0.5

        ' Ai is the fraction of the bounding rectangle filled by material, so a smaller fraction
        ' raises k. k is clamped to 0..1. Example: a weighted sum of 0.9 with Ai 0.5 gives
        ' 0.17·0.9/0.5 − 0.15 = 0.156.
        Dim Ai As Double = oSection.Area / (oSection.h * oSection.w)
        Dim k As Double = 0.17 * (0.3 * Ikka1 + 0.1 * IwS + 0.15 * Ikka2 + 0.1 * IwS * 0.05 + 0.2 * IkkaT + 0.1 * Iomegakka) / Ai - 0.15

        If k > 1 Then k = 1
        If k < 0 Then k = 0
        ' The order of these additions decides which description each bar carries.
        oDiagram.Ratios.Clear()
        oDiagram.Ratios.Add(IwS)

        oDiagram.Ratios.Add(IwW)
        oDiagram.Ratios.Add(Iomegakka)
        oDiagram.Ratios.Add(Ikka1)
        oDiagram.Ratios.Add(Ikka2)
        oDiagram.Ratios.Add(IkkaT)
        oDiagram.Ratios.Add(k)
        oDiagram.g = g
        oDiagram.Draw()

    End Sub
    ''' <summary>
    ''' Draws the selected section's outline scaled to fit inside a 30-pixel margin, then the axes,
    ''' arrowheads and a centre marker. Drawing is skipped when the box is under 100 pixels in
    ''' either direction, when nothing is selected or when the outline is empty.
    ''' </summary>
    Private Sub PictureBox_SectionPlot_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_SectionPlot.Paint
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim totalHeight As Integer = PictureBox_SectionPlot.Height
        Dim totalWidth As Integer = PictureBox_SectionPlot.Width

        Dim A_left As Integer = 30
        Dim A_Right As Integer = 30
        Dim A_top As Integer = 30
        Dim A_bottom As Integer = 30

        Dim LineWidth As Double = 1.5
        Dim ArrowSize As Integer = 12

        If totalHeight < 100 Or totalWidth < 100 Then Exit Sub
        If SelectedGroup = "" Or SelectedSection = "" Then Exit Sub
        Dim Section As New clsSection(Me.MaterialType, Me.SelectedGroup, Me.SelectedSection, "")

        If Section.Shape.Segments.Count = 0 Then Exit Sub

        Dim drawHeight As Integer = PictureBox_SectionPlot.Height
        Dim drawWidth As Integer = PictureBox_SectionPlot.Width
        Dim drawWidth1 As Integer = drawWidth - A_left - A_Right
        Dim drawHeight1 As Integer = drawHeight - A_bottom - A_top

        ' Shape y values are negated throughout because screen y grows downward. After the loop,
        ' miny holds the largest negated y and maxy the smallest, while minx and maxx hold the x
        ' range.
        Dim miny As Double = -1 * Section.Shape.Segments(1).StartPoint.y
        Dim maxy As Double = -1 * Section.Shape.Segments(1).StartPoint.y
        Dim maxx As Double = Section.Shape.Segments(1).StartPoint.x
        Dim minx As Double = Section.Shape.Segments(1).StartPoint.x
        Dim xsf As Double = 0
        Dim ysf As Double = 0
        Dim sFakt As Double = 0
        For Each oSegment As clsSegment In Section.Shape.Segments
            If miny < -1 * oSegment.StartPoint.y Then miny = -1 * oSegment.StartPoint.y
            If miny < -1 * oSegment.EndPoint.y Then miny = -1 * oSegment.EndPoint.y

            If maxx < oSegment.StartPoint.x Then maxx = oSegment.StartPoint.x
            If maxx < oSegment.EndPoint.x Then maxx = oSegment.EndPoint.x

            If maxy > -1 * oSegment.StartPoint.y Then maxy = -1 * oSegment.StartPoint.y
            If maxy > -1 * oSegment.EndPoint.y Then maxy = -1 * oSegment.EndPoint.y

            If minx > oSegment.StartPoint.x Then minx = oSegment.StartPoint.x
            If minx > oSegment.EndPoint.x Then minx = oSegment.EndPoint.x
        Next

        ' An outline with zero height would make ysf divide by zero.
        If miny - maxy = 0 Then Exit Sub

        ' The smaller of the two scale factors makes the outline fit both ways. Example: a 300 by
        ' 260 box leaves 240 by 200 pixels; an outline 0.2 wide and 0.4 high gives xsf 1200 and
        ' ysf 500, so sFakt is 500 and the outline is drawn 100 by 200 pixels.
        ysf = (drawHeight - A_top - A_bottom) / (miny - maxy)
        xsf = (drawWidth - A_Right - A_left) / (maxx - minx)

        If ysf <= xsf Then
            sFakt = ysf
        End If
        If ysf > xsf Then
            sFakt = xsf
        End If
        ' These offsets move the centre of the outline's bounding box to the centre of the
        ' picture.
        Dim dy As Double = -(maxy + miny) / 2 * sFakt + drawHeight * 0.5
        Dim dx As Double = -(minx + maxx) / 2 * sFakt + drawWidth * 0.5

        Dim pn As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
        pn.Width = LineWidth
        Dim x_start As Integer
        Dim y_start As Integer
        Dim x_end As Integer
        Dim y_end As Integer
        For Each oSegment As clsSegment In Section.Shape.Segments
            x_start = CInt(oSegment.StartPoint.x * sFakt + dx)
            y_start = CInt(-1 * oSegment.StartPoint.y * sFakt + dy)
            x_end = CInt(oSegment.EndPoint.x * sFakt + dx)
            y_end = CInt(-1 * oSegment.EndPoint.y * sFakt + dy)
            g.DrawLine(pn, x_start, y_start, x_end, y_end)
        Next
        pn.Dispose()

        'draw coordinate system
        Dim CoordFont As New Font("Microsoft Sans Serif", 8.25, System.Drawing.FontStyle.Regular)
        Dim sfx As New StringFormat
        sfx.Alignment = StringAlignment.Center
        Dim gr As New Pen(Color.Gray)

        ' Both axes start at the picture centre, where the bounding-box centre was placed.
        Dim z0 As Integer = CInt(drawWidth / 2)
        Dim y0 As Integer = CInt(drawHeight / 2)

        ' The axis ends stop half a margin beyond the top and the right edge of the outline, and
        ' the axis labels sit beside those ends.
        Dim zkorkea As Integer = CInt(maxy * sFakt + dy - A_top * 0.5)
        Dim yleveys As Integer = CInt(maxx * sFakt + dx + A_Right * 0.5)
        g.DrawLine(gr, z0, y0, z0, zkorkea)
        g.DrawString("z", CoordFont, Brushes.Black, CSng(z0 + 10), CSng(zkorkea), sfx)
        g.DrawLine(gr, z0, y0, yleveys, y0)
        g.DrawString("y", CoordFont, Brushes.Black, CSng(yleveys), CSng(y0 + 10), sfx)

        ' Each arrowhead is a triangle ArrowSize pixels long with a half-width of ArrowSize·0.3,
        ' rounded to whole pixels when converted to a Point.
        Dim VedePisteet(2) As Point
        VedePisteet(0) = New Point(yleveys, y0)
        VedePisteet(1) = New Point(yleveys - ArrowSize, y0 + ArrowSize * 0.3)
        VedePisteet(2) = New Point(yleveys - ArrowSize, y0 - ArrowSize * 0.3)
        g.FillPolygon(Brushes.Gray, VedePisteet)

        VedePisteet(0) = New Point(z0, zkorkea)
        VedePisteet(1) = New Point(z0 - ArrowSize * 0.3, zkorkea + ArrowSize)
        VedePisteet(2) = New Point(z0 + ArrowSize * 0.3, zkorkea + ArrowSize)
        g.FillPolygon(Brushes.Gray, VedePisteet)

        ' The node image is drawn with its corner 10 pixels up and left of the origin, and the
        ' C.G. label is placed below and right of it.
        Using oNodeImage As Drawing.Image = My.Resources.Node_32
            g.DrawImage(oNodeImage, New Point(z0 - 10, y0 - 10))
        End Using
        g.DrawString("C.G.", CoordFont, Brushes.Black, CSng(z0 + 10), CSng(y0 + 10), sfx)
        gr.Dispose()
        sfx.Dispose()
        CoordFont.Dispose()
    End Sub

    ''' <summary>
    ''' A change of material by the user clears the selection, the property list and the outline,
    ''' then reloads the tree for the new material. The handler does nothing while AllowUpdate is
    ''' False.
    ''' </summary>
    Private Sub ComboBox_Type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Type.SelectedIndexChanged
        If Me.AllowUpdate Then
            Me.MaterialType = ComboBox_Type.SelectedIndex
            Me.SelectedGroup = ""
            Me.SelectedSection = ""
            PictureBox_SectionPlot.Invalidate()
            ListView_Properties.Items.Clear()
            ReadSections()
        End If
    End Sub

    ''' <summary>
    ''' Opens the add-section dialog for the current material and adopts whatever material it ends
    ''' on. The combo is updated with AllowUpdate off, so only the explicit ReadSections call
    ''' reloads the tree. The group that the dialog reports is then expanded, matched against root
    ''' texts that already have their brackets stripped.
    ''' </summary>
    Private Sub Button_SectionPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SectionPlus.Click
        Dim oForm As New frmAddSection
        oForm.SectionType = Me.MaterialType
        oForm.oLanguage = Me.oLanguage
        oForm.ShowDialog()
        Me.MaterialType = oForm.SectionType
        Me.AllowUpdate = False
        ComboBox_Type.SelectedIndex = Me.MaterialType
        Me.AllowUpdate = True

        ReadSections()
        For Each nd As System.Windows.Forms.TreeNode In Me.TreeView_Sections.Nodes
            If nd.Text = oForm.Group Then
                nd.Expand()
            End If
        Next
        oForm.Dispose()
        oForm = Nothing
    End Sub

    Private Sub Button_SectionMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SectionMinus.Click
        ' Only sections in the user-editable groups listed below can be removed; any other
        ' selection returns without a message.
        If SelectedSection = "" Then Exit Sub
        If SelectedGroup = "" Then Exit Sub
        If SelectedGroup <> "I, Welded" And _
            SelectedGroup <> "User Circular Hollow Sections" And _
            SelectedGroup <> "C, Welded" And _
            SelectedGroup <> "Box, Welded" And _
            SelectedGroup <> "User, Rectangular" And _
            SelectedGroup <> "User, Raw" And _
            SelectedGroup <> "User, Dimensioned" Then
            Exit Sub
        End If
        ' Deletion edits the user file of the current material; the resource library file is not
        ' written.
        Dim PATH As String = GetUserRoamingApplicationDataFolder()

        If Me.MaterialType = MaterialTypes.Steel Then
            PATH &= "UserSteelSections.txt"
        End If
        If Me.MaterialType = MaterialTypes.Timber Then
            PATH &= "UserTimberSections.txt"
        End If
        If Me.MaterialType = MaterialTypes.Concrete Then
            PATH &= "UserConcreteSections.txt"
        End If

        ' Scans group by group. Inside the matching '[group]' header, each section line is
        ' compared by its trimmed key, and FirstLine keeps the index of the first match. A match
        ' index is at least 1 because a header comes before any section, so 0 doubles as 'not yet
        ' found'.
        Dim FirstLine As Integer = 0
        Dim lines As String() = File.ReadAllLines(PATH)

        Dim HasSection As Boolean

        Dim Index As Integer = 0

        Do While Index < lines.Length
            If lines(Index).StartsWith("[") Then
                If ("[" & SelectedGroup & "]") = lines(Index) Then
                    Do
                        Index += 1
                        If Index >= lines.Length Then Exit Do
                        If IsSectionLine(lines(Index)) = True Then
                            If lines(Index).Split("=")(0).Trim = SelectedSection Then
                                If FirstLine = 0 Then FirstLine = Index
                                HasSection = True
                            End If
                        End If
                    Loop Until lines(Index).StartsWith("[") Or Index >= lines.Length - 1
                Else
                    ' Groups that do not match are skipped from one header to the next.
                    Do
                        Index += 1
                    Loop Until Index >= lines.Length - 1 OrElse lines(Index).StartsWith("[")
                End If
            Else
                Index += 1
            End If
        Loop

        ' Copies every line before FirstLine, then shifts the remaining lines up by one, so only
        ' the first matching line is dropped. arr1 keeps the original length, and its last slot is
        ' not assigned.
        If HasSection Then
            Dim arr1(lines.Length - 1) As String
            Dim ttt As Integer = 0
            Do Until ttt = FirstLine
                arr1(ttt) = lines(ttt)
                ttt = ttt + 1
            Loop
            Do Until ttt = lines.Length - 1
                arr1(ttt) = lines(ttt + 1)
                ttt = ttt + 1
            Loop

            ' Writes the user file back, reloads the tree and re-expands the group that was
            ' edited.
            File.WriteAllLines(PATH, arr1)
            ReadSections()
            For Each nd As System.Windows.Forms.TreeNode In Me.TreeView_Sections.Nodes
                If nd.Text = SelectedGroup Then
                    nd.Expand()
                End If
            Next
            ' The removed section is no longer selected, so the pictures do not look it up again.
            SelectedGroup = ""
            SelectedSection = ""


        End If

    End Sub


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
