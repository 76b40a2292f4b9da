' Rebuilds design objects (column footings, truss joints, concrete members with their rebar
' segments, and load-case factors) from tag lines of an opened model file. Each reader strips the
' tag text from the line, then walks it counting double quotes. Every second quote closes one
' Name="Value" pair. That pair is either resolved against supports, members or nodes already held
' in DataModel, or handed to SetProperty. Readers for elements with body lines pull those lines
' from the same StreamReader up to the closing tag. The finished object is then given a tree node
' and registered in DataModel.
Imports System.IO
Imports System.Globalization
Imports JalmeTra
Imports concrete
Imports Steel
Imports ZenneVan
Imports ColumnFooting
Imports BrimevioFileIO

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds a clsUIColumnFooting from the opening tag line, links its Support by id, creates its
    ''' concrete and rebar materials by name, and sends every other attribute to SetProperty.
    ''' </summary>
    Private Sub ReadColumnFooting(ByVal oFile As StreamReader, ByVal szLine As String, ByVal oParentNode As TreeNode)

        Dim oColumnFooting As New clsUIColumnFooting

        ' After both replaces, a line such as <COLUMNFOOTING Name="F1" Support="3"> becomes
        ' Name="F1" Support="3"> with its leading space kept; the next step then removes every '>'
        ' anywhere in the line, so a value cannot carry one.
        szLine = szLine.Replace("<COLUMNFOOTING", "")
        szLine = szLine.Replace("></COLUMNFOOTING>", "")
        If szLine.Trim.EndsWith(">") Then
            szLine = szLine.Replace(">", "")
        End If

        ' Trace for  Name="F1" Support="3": quotes sit at 6 and 9, so at t=9 Substring(1, 9) gives
        ' Name="F1"; nStartChar becomes 9, and the next closing quote at 21 gives Substring(10,
        ' 12), which is  Support="3" with a leading space that the later Trim drops.
        Dim nQuoteCounter As Integer = 0
        Dim nStartChar As Integer = 0
        For t As Integer = 0 To szLine.Length - 1
            If szLine.Substring(t, 1) = Chr(34) Then
                nQuoteCounter += 1
                If nQuoteCounter = 2 Then
                    'found beginning and end of string piece
                    Dim szText As String = szLine.Substring(nStartChar + 1, t - nStartChar)
                    'now split text
                    Dim szTextSplit() As String = szText.Split("=")

                    ' Names are compared trimmed and lower-cased, so Support and SUPPORT both
                    ' match; only the text between the first and second '=' is taken as the value.
                    If szTextSplit(0).ToLower.Trim = "support" Then
                        ' CInt throws on a non-numeric id; an id that DataModel does not hold
                        ' leaves whatever getSupportWithId returns as the footing's support.
                        Dim nMemberId As Integer = CInt(szTextSplit(1).Trim.Replace(Chr(34), ""))
                        Dim oSupport As clsUISupport = DirectCast(Me.DataModel.getSupportWithId(nMemberId), clsUISupport)
                        oColumnFooting.Support = oSupport
                    ElseIf szTextSplit(0).ToLower.Trim = "material" Then
                        Dim szMaterial As String = szTextSplit(1).Trim.Replace(Chr(34), "")
                        Dim oMaterial As New clsMaterial(clsMaterial.MaterialTypes.clsMaterialConcrete, _
                                                            szMaterial)
                        oColumnFooting.Material = oMaterial
                    ElseIf szTextSplit(0).ToLower.Trim = "rebarmaterial" Then
                        Dim szMaterial As String = szTextSplit(1).Trim.Replace(Chr(34), "")
                        Dim oMaterial As New clsMaterial(clsMaterial.MaterialTypes.clsMaterialRebar, _
                                                            szMaterial)
                        oColumnFooting.RebarMaterial = oMaterial
                    Else
                        SetProperty(oColumnFooting, szText)
                    End If
                    ' The closing quote becomes the new start, so the next pair begins one
                    ' character after it.
                    nStartChar = t
                    nQuoteCounter = 0
                End If
            End If
        Next t

        ' Consumes the footing's body lines up to </COLUMNFOOTING> or the end of the stream, so
        ' the caller's next ReadLine starts after this element.
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<REBARSEGMENT ") Then
            End If
        Loop Until szLine = "</COLUMNFOOTING>" Or oFile.EndOfStream

        ' The node is labelled with whatever Name the attribute loop left on the footing, so it
        ' must be built after that loop; the same image key for selected and unselected keeps the
        ' icon fixed on selection.
        Dim oNode As New clsUITreeNodeColumnFooting
        oNode.UIObject = oColumnFooting
        oNode.Text = oColumnFooting.Name
        oNode.SelectedImageKey = "Footing24.png"
        oNode.ImageKey = "Footing24.png"

        oColumnFooting.TreeNode = oNode

        ' Runs after all attributes are set, so the rebar table is built from the fully loaded
        ' footing before it is added to DataModel under its Id.
        oColumnFooting.UpdateRebarTable()

        Me.DataModel.addColumnFooting(oColumnFooting.Id, oColumnFooting)

    End Sub

    ''' <summary>
    ''' Reads a truss joint from a single line only: no body lines are consumed, so the caller's
    ''' reader stays on the line after this tag.
    ''' </summary>
    Private Sub ReadTrussJoint(ByVal oFile As StreamReader, ByVal szLine As String, ByVal oParentNode As TreeNode)

        Dim oTrussJoint As New clsUITrussJoint

        szLine = szLine.Replace("<TRUSSJOINT", "")
        szLine = szLine.Replace("></TRUSSJOINT>", "")
        If szLine.Trim.EndsWith(">") Then
            szLine = szLine.Replace(">", "")
        End If

        Dim nQuoteCounter As Integer = 0
        Dim nStartChar As Integer = 0
        For t As Integer = 0 To szLine.Length - 1
            If szLine.Substring(t, 1) = Chr(34) Then
                nQuoteCounter += 1
                If nQuoteCounter = 2 Then
                    'found beginning and end of string piece
                    Dim szText As String = szLine.Substring(nStartChar + 1, t - nStartChar)
                    'now split text
                    Dim szTextSplit() As String = szText.Split("=")

                    ' Chord, diagonal and vertical attributes hold member ids; each referenced
                    ' member must be a clsUISteelMember, otherwise DirectCast throws
                    ' InvalidCastException, while a Nothing lookup result passes through as
                    ' Nothing.
                    If szTextSplit(0).ToLower.Trim = "chord" Then
                        Dim nNodeId As Integer = CInt(szTextSplit(1).Trim.Replace(Chr(34), ""))
                        Dim oMember As clsUIMember = DirectCast(Me.DataModel.getMemberWithId(nNodeId), clsUIMember)
                        oTrussJoint.Chord = DirectCast(oMember, clsUISteelMember)
                    ElseIf szTextSplit(0).ToLower.Trim = "diagonal1" Then
                        Dim nNodeId As Integer = CInt(szTextSplit(1).Trim.Replace(Chr(34), ""))
                        Dim oMember As clsUIMember = DirectCast(Me.DataModel.getMemberWithId(nNodeId), clsUIMember)
                        oTrussJoint.Diagonal1 = DirectCast(oMember, clsUISteelMember)
                    ElseIf szTextSplit(0).ToLower.Trim = "diagonal2" Then
                        Dim nNodeId As Integer = CInt(szTextSplit(1).Trim.Replace(Chr(34), ""))
                        Dim oMember As clsUIMember = DirectCast(Me.DataModel.getMemberWithId(nNodeId), clsUIMember)
                        oTrussJoint.Diagonal2 = DirectCast(oMember, clsUISteelMember)
                    ElseIf szTextSplit(0).ToLower.Trim = "vertical3" Then
                        Dim nNodeId As Integer = CInt(szTextSplit(1).Trim.Replace(Chr(34), ""))
                        Dim oMember As clsUIMember = DirectCast(Me.DataModel.getMemberWithId(nNodeId), clsUIMember)
                        oTrussJoint.Vertical3 = DirectCast(oMember, clsUISteelMember)
                    ElseIf szTextSplit(0).ToLower.Trim = "vertical4" Then
                        Dim nNodeId As Integer = CInt(szTextSplit(1).Trim.Replace(Chr(34), ""))
                        Dim oMember As clsUIMember = DirectCast(Me.DataModel.getMemberWithId(nNodeId), clsUIMember)
                        oTrussJoint.Vertical4 = DirectCast(oMember, clsUISteelMember)
                    Else
                        ' Any attribute not listed above, including Name and Id, reaches the joint
                        ' through SetProperty.
                        SetProperty(oTrussJoint, szText)
                    End If
                    nStartChar = t
                    nQuoteCounter = 0
                End If
            End If
        Next t

        Dim oNode As New clsUITreeNodeJoint
        oNode.UIObject = oTrussJoint
        oNode.Text = oTrussJoint.Name
        oNode.SelectedImageKey = "Joint_24.png"
        oNode.ImageKey = "Joint_24.png"

        oTrussJoint.TreeNode = oNode

        ' Called only after every member reference has been assigned and the tree node attached,
        ' then the joint is registered in DataModel under its Id.
        oTrussJoint.SetJointNode()

        Me.DataModel.addJoint(oTrussJoint.Id, oTrussJoint)

    End Sub


    ''' <summary>
    ''' Reads a concrete member. Files from version 2012.1 on use the CONCRETEMEMBER tag and refer
    ''' to nodes by id; older files use RECTANGULARCONCRETEMEMBER and refer to nodes by name.
    ''' </summary>
    Private Sub ReadConcreteMember(ByVal oFile As StreamReader, ByVal szLine As String, ByVal oParentNode As TreeNode)

        Dim oUIConcreteMember As New clsUIConcreteMember

        If VersionOfOpenedFile >= 2012.1 Then
            szLine = szLine.Replace("<CONCRETEMEMBER", "")
            szLine = szLine.Replace("></CONCRETEMEMBER>", "")
        Else
            szLine = szLine.Replace("<RECTANGULARCONCRETEMEMBER", "")
            szLine = szLine.Replace("></RECTANGULARCONCRETEMEMBER>", "")
        End If

        If szLine.Trim.EndsWith(">") Then
            szLine = szLine.Replace(">", "")
        End If

        Dim nQuoteCounter As Integer = 0
        Dim nStartChar As Integer = 0
        For t As Integer = 0 To szLine.Length - 1
            If szLine.Substring(t, 1) = Chr(34) Then
                nQuoteCounter += 1
                If nQuoteCounter = 2 Then
                    'found beginning and end of string piece
                    Dim szText As String = szLine.Substring(nStartChar + 1, t - nStartChar)
                    'now split text
                    Dim szTextSplit() As String = szText.Split("=")

                    If szTextSplit(0).ToLower.Trim = "section" Then

                        ' The section value is Group;Name, e.g. Section="Rect;300x500" gives group
                        ' Rect and section 300x500; a value without ';' has no index 1 and throws.
                        Dim szGroupAndSectionName() As String = szTextSplit(1).Split(";")
                        Dim szSectionName As String = szGroupAndSectionName(1).Trim.Replace(Chr(34), "")
                        Dim szSectionGroupName As String = szGroupAndSectionName(0).Trim.Replace(Chr(34), "")
                        Dim oSection As New clsSection(frmSectionDatabase.MaterialTypes.clsSectionConcrete, szSectionGroupName, szSectionName)
                        oUIConcreteMember.Section = oSection

                    ElseIf szTextSplit(0).ToLower.Trim = "material" Then
                        Dim szMaterial As String = szTextSplit(1).Trim.Replace(Chr(34), "")
                        Dim oMaterial As New clsMaterial(clsMaterial.MaterialTypes.clsMaterialConcrete, _
                                                            szMaterial)
                        oUIConcreteMember.Material = oMaterial
                    ElseIf szTextSplit(0).ToLower.Trim = "rebarmaterial" Then
                        Dim szMaterial As String = szTextSplit(1).Trim.Replace(Chr(34), "")
                        Dim oMaterial As New clsMaterial(clsMaterial.MaterialTypes.clsMaterialRebar, _
                                                            szMaterial)
                        oUIConcreteMember.RebarMaterial = oMaterial
                    ElseIf szTextSplit(0).ToLower.Trim = "startnode" Then
                        Dim oStartNode As clsUINode
                        ' The same version switch decides the lookup: newer files give a numeric
                        ' node id, older files a node name.
                        If VersionOfOpenedFile >= 2012.1 Then
                            Dim nStartNodeId As Integer = CInt(szTextSplit(1).Trim.Replace(Chr(34), ""))
                            oStartNode = DirectCast(Me.DataModel.getNodeWithId(nStartNodeId), clsUINode)
                        Else
                            Dim szStartNodeName As String = szTextSplit(1).Trim.Replace(Chr(34), "")
                            oStartNode = Me.DataModel.getNodeWithName(szStartNodeName)
                        End If
                        oUIConcreteMember.StartNode = oStartNode
                    ElseIf szTextSplit(0).ToLower.Trim = "endnode" Then
                        Dim oEndNode As clsUINode
                        If VersionOfOpenedFile >= 2012.1 Then
                            Dim nEndNodeId As Integer = CInt(szTextSplit(1).Trim.Replace(Chr(34), ""))
                            oEndNode = DirectCast(Me.DataModel.getNodeWithId(nEndNodeId), clsUINode)
                        Else
                            Dim szEndNodeName As String = szTextSplit(1).Trim.Replace(Chr(34), "")
                            oEndNode = Me.DataModel.getNodeWithName(szEndNodeName)
                        End If
                        oUIConcreteMember.EndNode = oEndNode
                    Else
                        SetProperty(oUIConcreteMember, szText)
                    End If
                    nStartChar = t
                    nQuoteCounter = 0
                End If
            End If
        Next t

        ' Each <REBARSEGMENT line in the body is applied to this member until either closing tag
        ' or the end of the stream; other body lines are skipped.
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<REBARSEGMENT ") Then
                ReadRebarSegment(szLine, oUIConcreteMember)
            End If
        Loop Until szLine = "</CONCRETEMEMBER>" Or szLine = "</RECTANGULARCONCRETEMEMBER>" Or oFile.EndOfStream

        ' Runs after attributes and rebar segments are loaded, and before the tree node, rebar
        ' table and registration steps.
        CheckAndCorrectOpenedObject(oUIConcreteMember)

        Dim oNode As New clsUITreeNodeMember
        oNode.UIObject = oUIConcreteMember
        oNode.Text = oUIConcreteMember.Name
        oNode.SelectedImageKey = "Members_24.png"
        oNode.ImageKey = "Members_24.png"

        oUIConcreteMember.TreeNode = oNode

        oUIConcreteMember.UpdateRebarTable()
        ' Older files are added without an explicit Id, so DataModel's overload without an Id is
        ' used for them.
        If VersionOfOpenedFile >= 2012.1 Then
            Me.DataModel.addMember(oUIConcreteMember.Id, oUIConcreteMember)
        Else
            Me.DataModel.addMember(oUIConcreteMember)
        End If

        ' For files older than 2012.1 the section is replaced after registration by the default
        ' group and name from ConcreteSections.txt, so any section parsed from the tag is
        ' overwritten; missing keys yield empty strings.
        If VersionOfOpenedFile < 2012.1 Then
            Dim szResourcesPath As String = clsPaths.GetResourcesPath
            Dim oIniFile As New IniFile(szResourcesPath + "ConcreteSections.txt")
            Dim SectionGroup As String = oIniFile.GetString("Default section", "Group", "")
            Dim SectionArea As String = oIniFile.GetString("Default section", "Name", "")
            Dim oSection As New clsSection(frmSectionDatabase.MaterialTypes.clsSectionConcrete, SectionGroup, SectionArea)
            oUIConcreteMember.Section = oSection
        End If

    End Sub

    ''' <summary>
    ''' Applies every attribute of a rebar segment line straight to the given member through
    ''' SetProperty, using the same quote-pair scan as the element readers.
    ''' </summary>
    Private Sub ReadRebarSegment(ByVal sLine As String, ByVal oUIConcreteMember As Object)
        sLine = sLine.Replace("<REBARSEGMENT", "")
        sLine = sLine.Replace("></REBARSEGMENT>", "")
        If sLine.Trim.EndsWith(">") Then
            sLine = sLine.Replace(">", "")
        End If

        Dim nQuoteCounter As Integer = 0
        Dim nStartChar As Integer = 0
        For t As Integer = 0 To sLine.Length - 1
            If sLine.Substring(t, 1) = Chr(34) Then
                nQuoteCounter += 1
                If nQuoteCounter = 2 Then
                    'found beginning and end of string piece
                    Dim szText As String = sLine.Substring(nStartChar + 1, t - nStartChar)
                    SetProperty(oUIConcreteMember, szText)
                    nStartChar = t
                    nQuoteCounter = 0
                End If
            End If
        Next t

    End Sub

    ''' <summary>
    ''' Parses one FACTOR line into a new clsLoadCaseFactor and fills it from its Factor, Name and
    ''' LoadCaseNr attributes.
    ''' </summary>
    Private Sub ReadFactor(ByVal sLine As String, ByVal oCombination As clsLoadCombination)
        sLine = sLine.Replace("<FACTOR", "")
        sLine = sLine.Replace("></FACTOR>", "")
        If sLine.Trim.EndsWith(">") Then
            sLine = sLine.Replace(">", "")
        End If
        Dim oFactor As New clsLoadCaseFactor
        ' The factor is added to the combination before parsing, so it is in the list even when
        ' the line has no usable attributes.
        oCombination.LoadCaseFactors.Add(oFactor)

        Dim nQuoteCounter As Integer = 0
        Dim nStartChar As Integer = 0
        For t As Integer = 0 To sLine.Length - 1
            If sLine.Substring(t, 1) = Chr(34) Then
                nQuoteCounter += 1
                If nQuoteCounter = 2 Then
                    'found beginning and end of string piece
                    Dim szText As String = sLine.Substring(nStartChar + 1, t - nStartChar)
                    'now split text
                    Dim szTextSplit() As String = szText.Split("=")
                    Dim szProperty As String = ""
                    Dim szValue As String = ""
                    ' A pair without '=' leaves the property empty, so it matches no branch and is
                    ' ignored.
                    If szTextSplit.GetUpperBound(0) > 0 Then
                        szProperty = szTextSplit(0).Trim
                        szValue = szTextSplit(1).Trim.Replace(Chr(34), "")
                    End If
                    ' Unlike the element readers, these names are matched case-sensitively and
                    ' untrimmed of case, so factor= is ignored.
                    If szProperty = "Factor" Then
                        ' Invariant culture makes Factor="1.35" read as 1.35 whatever the UI
                        ' locale; LoadCaseNr is converted with the current culture.
                        oFactor.Factor = Convert.ToDouble(szValue, CultureInfo.InvariantCulture)
                    ElseIf szProperty = "Name" Then
                        oFactor.Name = szValue
                    ElseIf szProperty = "LoadCaseNr" Then
                        oFactor.LoadCaseNr = Convert.ToInt32(szValue)
                    End If
                    nStartChar = t
                    nQuoteCounter = 0
                End If
            End If
        Next t
    End Sub

    ''' <summary>
    ''' Splits one Name="Value" pair at '=' and passes the trimmed name and the value without quotes
    ''' to SetPropertyValue.
    ''' </summary>
    Private Sub SetProperty(ByVal oObject As Object, ByVal szPropertyNameAndValue As String)
        Dim szTextSplit() As String = szPropertyNameAndValue.Split("=")
        ' Text with no '=' does nothing; with several '=' only the part between the first and
        ' second is used as the value.
        If szTextSplit.GetUpperBound(0) > 0 Then
            Dim szPropertyName As String = szTextSplit(0).Trim
            Dim szValue As String = szTextSplit(1).Trim.Replace(Chr(34), "")
            SetPropertyValue(oObject, szPropertyName, szValue)
        End If
    End Sub

End Class
