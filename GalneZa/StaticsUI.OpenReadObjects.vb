' Rebuilds the data model's members, column footings, joints and loads from a saved project text
' file that is read line by line. Each OpenRead routine first clears its collection in DataModel.
' It then reads trimmed lines until its closing tag or the end of the stream, and hands each line
' to a reader chosen by the line's opening tag. The load readers strip the tag text, walk the rest
' of the line one character at a time, and cut out one name="value" pair each time a second quote
' is reached. Member, node and load case references are resolved by id or by name depending on
' VersionOfOpenedFile, so the members and nodes a load names must already be in DataModel when the
' LOADS section is read.
Imports JalmeTra
Imports System.IO
Imports System.Globalization

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

#Region "Menunodes"
#End Region

#Region "Members"


    ''' <summary>
    ''' Compares case-insensitively, so "True" and "TRUE" both give True; any other text leaves the
    ''' Select without a Return, and the function then yields the Boolean default, False.
    ''' </summary>
    Private Function GetBooleanValue(ByVal szState As String) As Boolean
        Select Case szState.ToLower
            Case "true"
                Return True
            Case "false"
                Return False
        End Select
    End Function


    ''' <summary>
    ''' Reads from the reader's current position until a trimmed line equals &lt;/MEMBERS&gt; or the
    ''' stream ends; lines that start with none of the known tags are skipped.
    ''' </summary>
    Private Sub OpenReadMembers(ByVal oFile As StreamReader)
        Dim oMemberParent As TreeNode = TreeView_ProjectExplorer.Nodes.Item(memberNode)

        'Delete all members
        DataModel.removeAllMembers()

        'create new members
        Dim szLine As String = ""


        Do
            ' Trimming lets indented lines match both the tag prefixes and the exact closing-tag
            ' comparison in the loop condition.
            szLine = oFile.ReadLine.Trim

            ' Steel and timber readers get only the current line.
            If szLine.StartsWith("<STEELMEMBER ") Then
                ReadSteelMember(szLine, oMemberParent)

            ElseIf szLine.StartsWith("<TIMBERMEMBER ") Then
                ReadTimberMember(szLine, oMemberParent)

            ElseIf szLine.StartsWith("<CONCRETEMEMBER ") Or szLine.StartsWith("<RECTANGULARCONCRETEMEMBER") Then
                ' The reader is passed along as well, so the next ReadLine of this loop continues
                ' from wherever the reader stands after this call.
                ReadConcreteMember(oFile, szLine, oMemberParent)

            End If
        Loop Until szLine = "</MEMBERS>" Or oFile.EndOfStream

        oMemberParent = Nothing
    End Sub

    ''' <summary>
    ''' Same loop pattern as OpenReadMembers, ending at &lt;/COLUMNFOOTINGS&gt;; footings are given
    ''' the member tree node as their parent.
    ''' </summary>
    Private Sub OpenReadColumnFootings(ByVal oFile As StreamReader)
        Dim oMemberParent As TreeNode = TreeView_ProjectExplorer.Nodes.Item(memberNode)

        'Delete all Columnfootings
        DataModel.removeAllColumnFootings()

        'create new column footings
        Dim szLine As String = ""

        Do
            szLine = oFile.ReadLine.Trim

            If szLine.StartsWith("<COLUMNFOOTING ") Then
                ' The footing reader also receives the stream, so this loop resumes at the
                ' reader's position after the call.
                ReadColumnFooting(oFile, szLine, oMemberParent)

            End If
        Loop Until szLine = "</COLUMNFOOTINGS>" Or oFile.EndOfStream

        oMemberParent = Nothing
    End Sub

    ''' <summary>
    ''' Same loop pattern, ending at &lt;/JOINTS&gt;; only TRUSSJOINT lines are read, and they also
    ''' receive the stream and the member tree node.
    ''' </summary>
    Private Sub OpenReadJoints(ByVal oFile As StreamReader)
        Dim oMemberParent As TreeNode = TreeView_ProjectExplorer.Nodes.Item(memberNode)

        'Delete all joints
        Me.DataModel.removeAllJoints()

        'create new joints
        Dim szLine As String = ""

        Do
            szLine = oFile.ReadLine.Trim

            If szLine.StartsWith("<TRUSSJOINT ") Then
                ReadTrussJoint(oFile, szLine, oMemberParent)

            End If
        Loop Until szLine = "</JOINTS>" Or oFile.EndOfStream

        oMemberParent = Nothing
    End Sub

    ''' <summary>
    ''' Loads use the load tree node rather than the member node, and every load reader takes just
    ''' the single line.
    ''' </summary>
    Private Sub OpenReadLoads(ByVal oFile As StreamReader)
        Dim oLoadParent As TreeNode = TreeView_ProjectExplorer.Nodes.Item(loadNode)

        'Delete all loads
        DataModel.removeAllLoads()

        'create new loads
        Dim szLine As String = ""


        Do
            szLine = oFile.ReadLine.Trim

            If szLine.StartsWith("<NODALLOAD ") Then
                ' Nodal loads are not kept as a separate kind; the reader turns them into
                ' force-on-member objects.
                ReadNodalLoad(szLine, oLoadParent)

            ElseIf szLine.StartsWith("<FORCEONMEMBER ") Then
                ReadForceOnMember(szLine, oLoadParent)

            ElseIf szLine.StartsWith("<CONTINUOUSCONSTANTLOAD ") OrElse szLine.StartsWith("<CONTINUOUSLOAD ") Then
                ReadContinuousConstantLoad(szLine, oLoadParent)

            ElseIf szLine.StartsWith("<CONTINUOUSTRAPEZOIDALLOAD ") Then
                ReadContinuousTrapezoidalLoad(szLine, oLoadParent)

            End If
        Loop Until szLine = "</LOADS>" Or oFile.EndOfStream

        oLoadParent = Nothing
    End Sub

    ''' <summary>
    ''' Builds a clsUIForceOnMember from one line of name="value" pairs, resolves its member and
    ''' load case, and adds it to the data model.
    ''' </summary>
    Private Sub ReadForceOnMember(ByVal szLine As String, ByVal oParentNode As TreeNode)
        'Deletes the begining of the Line
        Dim oForceOnMember As New clsUIForceOnMember
        ' Replace removes the tag text wherever it occurs; the space after the tag name remains
        ' and becomes index 0 of the remaining line.
        szLine = szLine.Replace("<FORCEONMEMBER", "")
        szLine = szLine.Replace("></FORCEONMEMBER>", "")
        ' When the line still ends with ">", every ">" in the line is removed, not only the last
        ' one.
        If szLine.Trim.EndsWith(">") Then
            szLine = szLine.Replace(">", "")
        End If
        'We begin to read the line
        Dim iNrofPropertys As Integer = 0
        ' Marks the position of the quote that closed the previous pair; the next pair's text
        ' starts one character after it.
        Dim iStartIndex As Integer = 0
        'We read from the 2d to the last caracter of the line
        'when ever we meet a " then we know we have reached one Property
        'We extract this substring
        For A = 0 To szLine.Length - 1
            Dim Buchstabe As String = szLine.Substring(A, 1)
            If Buchstabe = """" Then

                iNrofPropertys += 1
                ' The second quote closes a value. For example, on ` name="F1" member="3"`, quotes
                ' at 6 and 9 give Substring(1, 9) = `name="F1"`; then iStartIndex is 9, and quotes
                ' at 18 and 20 give Substring(10, 11) = ` member="3"`.
                If iNrofPropertys = 2 Then
                    'We got a property
                    'Das Buchstabe is an " sign

                    Dim szEigenschaft As String = szLine.Substring(iStartIndex + 1, A - iStartIndex)
                    ' Splitting on "=" gives the name in element 0 and the quoted value in element
                    ' 1; the quotes are removed where the value is used.
                    Dim szTeilEigenschaft() As String = szEigenschaft.Split(New Char() {CChar("=")})
                    If szTeilEigenschaft(0).ToLower.Trim = "member" Then
                        ' Files with a VersionOfOpenedFile of 2012.1 or later refer to the member
                        ' by integer id, earlier files by its name; CInt throws if the value is
                        ' not numeric.
                        If Me.VersionOfOpenedFile >= 2012.1 Then
                            Dim index As Integer = CInt(szTeilEigenschaft(1).Trim.Replace(Chr(34), ""))
                            oForceOnMember.Member = Me.DataModel.getMemberWithId(index)
                        Else
                            Dim szName As String = szTeilEigenschaft(1).Trim.Replace(Chr(34), "")
                            oForceOnMember.Member = Me.DataModel.getMemberWithName(szName)
                        End If

                    ElseIf szTeilEigenschaft(0).ToLower.Trim = "loadcase" Then
                        Dim oLoadCase As clsLoadCase = Nothing
                        If Me.VersionOfOpenedFile >= 2012.1 Then
                            Dim index As Integer = CInt(szTeilEigenschaft(1).Trim.Replace(Chr(34), ""))
                            ' For versions 2012.1 up to, but not including, 2017.1, the number is
                            ' matched against each load case's Nr. From 2017.1 onward, it is cast
                            ' to clsLoadCase.Casetype and the load case comes from
                            ' GiveNewLoadCorrespondingLoadCase.
                            If VersionOfOpenedFile < 2017.1 Then
                                For Each oLoad In DesignCode.GetLoadCases
                                    If oLoad.Nr = index Then
                                        oLoadCase = oLoad
                                        Exit For
                                    End If
                                Next
                            Else
                                Dim Value As clsLoadCase.Casetype = CType(index, clsLoadCase.Casetype)
                                oLoadCase = DesignCode.GiveNewLoadCorrespondingLoadCase(Value)
                            End If
                        Else
                            Dim szName As String = szTeilEigenschaft(1).Trim.Replace(Chr(34), "")
                            For Each oLoad In DesignCode.GetLoadCases
                                If oLoad.Name = szName Then
                                    oLoadCase = oLoad
                                    Exit For
                                End If
                            Next
                        End If
                        ' If no load case was found, or the lookup returned Nothing, the first
                        ' load case is used; this needs GetLoadCases to hold at least one entry.
                        If oLoadCase Is Nothing Then oLoadCase = DesignCode.GetLoadCases(0)
                        oForceOnMember.LoadCase = oLoadCase

                    Else
                        ' Any other pair is passed to SetProperty as raw text, including the name,
                        ' the "=" and the quotes.
                        SetProperty(oForceOnMember, szEigenschaft)

                    End If

                    ' The closing quote becomes the new start, and the quote count restarts for
                    ' the next pair.
                    iStartIndex = A
                    iNrofPropertys = 0

                End If

            End If


        Next
        ' Runs on the fully parsed object before it gets its tree node and is stored; the other
        ' load readers here do not make this call.
        CheckAndCorrectOpenedObject(oForceOnMember)
        'Now we create a treenode representing the load
        Dim oForceOnMemberTreeNode As New clsUITreeNodeForceOnMember
        oForceOnMemberTreeNode.UIObject = oForceOnMember
        oForceOnMemberTreeNode.Text = oForceOnMember.Name

        ' Uses the same key for the normal and selected states, so the icon does not change when
        ' the node is selected.
        oForceOnMemberTreeNode.SelectedImageKey = "ForceOnMember_24.png"
        oForceOnMemberTreeNode.ImageKey = "ForceOnMember_24.png"

        ' Links both ways: the tree node holds the load through UIObject, and the load holds its
        ' tree node.
        oForceOnMember.TreeNode = oForceOnMemberTreeNode

        ' Newer files add the load under the Id read from the line, so the Id pair must have been
        ' present; older files use the overload that takes no id.
        If Me.VersionOfOpenedFile >= 2012.1 Then
            Me.DataModel.addLoad(oForceOnMember.Id, oForceOnMember)
        Else
            Me.DataModel.addLoad(oForceOnMember)
        End If
    End Sub


    ''' <summary>
    ''' Reads a nodal load line but stores it as a clsUIForceOnMember at one end of a member that
    ''' uses the node; the member and load case are resolved as in ReadForceOnMember.
    ''' </summary>
    Private Sub ReadNodalLoad(ByVal szLine As String, ByVal oParentNode As TreeNode)
        'Deletes the begining of the Line
        Dim oForceOnMember As New clsUIForceOnMember
        szLine = szLine.Replace("<NODALLOAD", "")
        szLine = szLine.Replace("></NODALLOAD>", "")
        If szLine.Trim.EndsWith(">") Then
            szLine = szLine.Replace(">", "")
        End If
        'We begin to read the line
        Dim iNrofPropertys As Integer = 0
        Dim iStartIndex As Integer = 0
        'We read from the 2d to the last caracter of the line
        'when ever we meet a " then we know we have reached one Property
        'We extract this substring
        For A = 0 To szLine.Length - 1
            Dim Buchstabe As String = szLine.Substring(A, 1)
            If Buchstabe = """" Then

                iNrofPropertys += 1
                If iNrofPropertys = 2 Then
                    'We got a property
                    'Das Buchstabe is an " sign

                    Dim szEigenschaft As String = szLine.Substring(iStartIndex + 1, A - iStartIndex)
                    Dim szTeilEigenschaft() As String = szEigenschaft.Split(New Char() {CChar("=")})
                    If szTeilEigenschaft(0).ToLower.Trim = "node" Then
                        Dim oNode As clsUINode
                        If Me.VersionOfOpenedFile >= 2012.1 Then
                            Dim index As Integer = CInt(szTeilEigenschaft(1).Trim.Replace(Chr(34), ""))
                            ' The node is looked up by id for 2012.1 and later files and by name
                            ' for older files.
                            oNode = Me.DataModel.getNodeWithId(index)
                        Else
                            Dim szName As String = szTeilEigenschaft(1).Trim.Replace(Chr(34), "")
                            oNode = Me.DataModel.getNodeWithName(szName)
                        End If
                        'Now we set the load to the position of the node on the first member in the list
                        'that is using the node
                        For Each oMember As clsUIMember In DataModel.MemberList
                            ' Nodes are compared by reference, so the node must be the same
                            ' instance the member holds. For example, if member M1 runs from N1 to
                            ' N2 and the file names N2, the load goes on M1 at position M1.Lenght.
                            ' The first matching member in MemberList wins.
                            If Object.ReferenceEquals(oMember.StartNode, oNode) Then
                                oForceOnMember.Member = oMember
                                oForceOnMember.Position = 0
                                Exit For
                            ElseIf Object.ReferenceEquals(oMember.EndNode, oNode) Then
                                oForceOnMember.Member = oMember
                                oForceOnMember.Position = oMember.Lenght
                                Exit For
                            End If
                        Next

                    ElseIf szTeilEigenschaft(0).ToLower.Trim = "loadcase" Then
                        Dim oLoadCase As clsLoadCase = Nothing
                        If Me.VersionOfOpenedFile >= 2012.1 Then
                            Dim index As Integer = CInt(szTeilEigenschaft(1).Trim.Replace(Chr(34), ""))
                            ' Unlike ReadForceOnMember, this matches the number against Nr for
                            ' every version from 2012.1, with no Casetype branch for 2017.1 files.
                            For Each oLoad In DesignCode.GetLoadCases
                                If oLoad.Nr = index Then
                                    oLoadCase = oLoad
                                    Exit For
                                End If
                            Next
                        Else
                            Dim szName As String = szTeilEigenschaft(1).Trim.Replace(Chr(34), "")
                            For Each oLoad In DesignCode.GetLoadCases
                                If oLoad.Name = szName Then
                                    oLoadCase = oLoad
                                    Exit For
                                End If
                            Next
                        End If
                        ' Falls back to the first load case when no match was found.
                        If oLoadCase Is Nothing Then oLoadCase = DesignCode.GetLoadCases(0)
                        oForceOnMember.LoadCase = oLoadCase

                    Else
                        Dim szTeilEigenschaft2() As String = szEigenschaft.Split(New Char() {CChar("=")})
                        ' A pair with no "=" yields a single element and is ignored.
                        If szTeilEigenschaft2.GetUpperBound(0) > 0 Then

                            Dim szTeilEigenschaftName As String = szTeilEigenschaft2(0).Trim()
                            Dim szTeilEigenschaftValue As String = szTeilEigenschaft2(1).Trim.Replace(Chr(34), "")

                            Select Case szTeilEigenschaftName.ToLower
                                Case "name"
                                    oForceOnMember.Name = szTeilEigenschaftValue

                                Case "id"
                                    ' CInt throws if the id text is not numeric.
                                    oForceOnMember.Id = CInt(szTeilEigenschaftValue)

                                Case "coordinatesystem"
                                    ' Whatever value is read here is replaced after the loop,
                                    ' where the coordinate system is always set to the local
                                    ' system.
                                    oForceOnMember.CoordinateSystem = Convert.ToInt32(szTeilEigenschaftValue)

                                Case "positionfrom"
                                    oForceOnMember.PositionFrom = Convert.ToInt32(szTeilEigenschaftValue)

                                Case "fx"
                                    ' Invariant culture makes "." the decimal separator whatever
                                    ' the machine's locale, so "1.5" reads as 1.5 everywhere.
                                    oForceOnMember.FX = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                                Case "fy"
                                    oForceOnMember.FY = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                                Case "fz"
                                    oForceOnMember.FZ = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                                Case "mx"
                                    oForceOnMember.MX = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                                Case "my"
                                    oForceOnMember.MY = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                                Case "mz"
                                    oForceOnMember.MZ = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                            End Select
                        End If
                    End If

                    iStartIndex = A
                    iNrofPropertys = 0

                End If

            End If


        Next

        'we set as default
        oForceOnMember.CoordinateSystem = clsLoad.LoadCoordinateSystems.LocalCoordinateSystem

        'Now we create a treenode representing the load
        Dim oForceOnMemberTreeNode As New clsUITreeNodeForceOnMember
        ' A tree node is built even for a load that will not be stored below.
        oForceOnMemberTreeNode.UIObject = oForceOnMember
        oForceOnMemberTreeNode.Text = oForceOnMember.Name

        oForceOnMemberTreeNode.SelectedImageKey = "ForceOnMember_24.png"
        oForceOnMemberTreeNode.ImageKey = "ForceOnMember_24.png"

        oForceOnMember.TreeNode = oForceOnMemberTreeNode

        ' If no member starts or ends at the node, Member stays Nothing and the load is dropped
        ' without being added.
        If oForceOnMember.Member IsNot Nothing Then
            If Me.VersionOfOpenedFile >= 2012.1 Then
                ' Same id-based or name-based add as in ReadForceOnMember.
                Me.DataModel.addLoad(oForceOnMember.Id, oForceOnMember)
            Else
                Me.DataModel.addLoad(oForceOnMember)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads a constant continuous load into a clsUIContinuousTrapezoidalLoad whose start and end
    ''' intensities are equal; member and load case references follow the same version rules as the
    ''' other readers.
    ''' </summary>
    Private Sub ReadContinuousConstantLoad(ByVal szLine As String, ByVal oParentNode As TreeNode)
        'Deletes the begining of the Line
        Dim oContinuousLoad As New clsUIContinuousTrapezoidalLoad
        ' Both tag spellings are stripped. Neither is a substring of the other, so the order of
        ' these replacements does not matter.
        szLine = szLine.Replace("<CONTINUOUSCONSTANTLOAD", "")
        szLine = szLine.Replace("></CONTINUOUSCONSTANTLOAD>", "")
        szLine = szLine.Replace("<CONTINUOUSLOAD", "")
        szLine = szLine.Replace("></CONTINUOUSLOAD>", "")


        ' As in the other readers, every ">" is removed once the line ends with one.
        If szLine.Trim.EndsWith(">") Then
            szLine = szLine.Replace(">", "")
        End If
        'We begin to read the line
        Dim iNrofPropertys As Integer = 0
        Dim iStartIndex As Integer = 0
        'We read from the 2d to the last caracter of the line
        'when ever we meet a " then we know we have reached one Property
        'We extract this substring
        For A = 0 To szLine.Length - 1
            Dim Buchstabe As String = szLine.Substring(A, 1)
            If Buchstabe = """" Then

                iNrofPropertys += 1
                If iNrofPropertys = 2 Then
                    'We got a property
                    'Das Buchstabe is an " sign

                    Dim szEigenschaft As String = szLine.Substring(iStartIndex + 1, A - iStartIndex)
                    Dim szTeilEigenschaft() As String = szEigenschaft.Split(New Char() {CChar("=")})
                    If szTeilEigenschaft(0).ToLower.Trim = "member" Then
                        If Me.VersionOfOpenedFile >= 2012.1 Then
                            Dim index As Integer = CInt(szTeilEigenschaft(1).Trim.Replace(Chr(34), ""))
                            ' The member is found by id for 2012.1 and later files, otherwise by
                            ' name; the reference is only as good as the members already loaded.
                            oContinuousLoad.Member = Me.DataModel.getMemberWithId(index)
                        Else
                            Dim szName As String = szTeilEigenschaft(1).Trim.Replace(Chr(34), "")
                            oContinuousLoad.Member = Me.DataModel.getMemberWithName(szName)
                        End If

                    ElseIf szTeilEigenschaft(0).ToLower.Trim = "loadcase" Then
                        Dim oLoadCase As clsLoadCase = Nothing
                        ' The number is matched against Nr for every version from 2012.1, as in
                        ' ReadNodalLoad.
                        If Me.VersionOfOpenedFile >= 2012.1 Then
                            Dim index As Integer = CInt(szTeilEigenschaft(1).Trim.Replace(Chr(34), ""))
                            For Each oLoad In DesignCode.GetLoadCases
                                If oLoad.Nr = index Then
                                    oLoadCase = oLoad
                                    Exit For
                                End If
                            Next
                        Else
                            Dim szName As String = szTeilEigenschaft(1).Trim.Replace(Chr(34), "")
                            For Each oLoad In DesignCode.GetLoadCases
                                If oLoad.Name = szName Then
                                    oLoadCase = oLoad
                                    Exit For
                                End If
                            Next
                        End If
                        ' Falls back to the first load case when nothing matched.
                        If oLoadCase Is Nothing Then oLoadCase = DesignCode.GetLoadCases(0)
                        oContinuousLoad.LoadCase = oLoadCase

                    Else
                        Dim szTeilEigenschaft2() As String = szEigenschaft.Split(New Char() {CChar("=")})
                        ' Only pairs that contain an "=" are applied.
                        If szTeilEigenschaft2.GetUpperBound(0) > 0 Then

                            Dim szTeilEigenschaftName As String = szTeilEigenschaft2(0).Trim()
                            Dim szTeilEigenschaftValue As String = szTeilEigenschaft2(1).Trim.Replace(Chr(34), "")

                            Select Case szTeilEigenschaftName.ToLower
                                Case "name"
                                    oContinuousLoad.Name = szTeilEigenschaftValue

                                Case "id"
                                    oContinuousLoad.Id = CInt(szTeilEigenschaftValue)

                                ' Setting start and end to the same value makes a constant load.
                                ' For example, qx="2.5" gives XDirectionStart = XDirectionEnd =
                                ' 2.5.
                                Case "qx"
                                    oContinuousLoad.XDirectionStart = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)
                                    oContinuousLoad.XDirectionEnd = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                                Case "qy"
                                    oContinuousLoad.YDirectionStart = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)
                                    oContinuousLoad.YDirectionEnd = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                                Case "qz"
                                    oContinuousLoad.ZDirectionStart = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)
                                    oContinuousLoad.ZDirectionEnd = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                                ' Positions are parsed with invariant culture like the
                                ' intensities.
                                Case "startposition"
                                    oContinuousLoad.StartPosition = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                                Case "endposition"
                                    oContinuousLoad.EndPosition = Convert.ToDouble(szTeilEigenschaftValue.Trim, CultureInfo.InvariantCulture)

                                Case "coordinatesystem"
                                    ' Unlike ReadNodalLoad, the coordinate system read here is
                                    ' kept.
                                    oContinuousLoad.CoordinateSystem = Convert.ToInt32(szTeilEigenschaftValue)

                                Case "positionfrom"
                                    oContinuousLoad.PositionFrom = Convert.ToInt32(szTeilEigenschaftValue)

                                Case "isprojected"
                                    ' Any text other than true or false becomes False through
                                    ' GetBooleanValue.
                                    oContinuousLoad.IsProjectedLoad = GetBooleanValue(szTeilEigenschaftValue)

                                Case "fulllenght"
                                    oContinuousLoad.FullLenght = GetBooleanValue(szTeilEigenschaftValue)
                            End Select

                        End If
                    End If

                    iStartIndex = A
                    iNrofPropertys = 0

                End If

            End If


        Next
        'Now we create a treenode representing the load
        Dim oContinuousLoadTreeNode As New clsUITreeNodeContinuousTrapezoidalLoad
        ' The tree node shows the Name read from the line and uses the same icon for both states.
        oContinuousLoadTreeNode.UIObject = oContinuousLoad
        oContinuousLoadTreeNode.Text = oContinuousLoad.Name

        oContinuousLoadTreeNode.SelectedImageKey = "ContinuousLoad_24.png"
        oContinuousLoadTreeNode.ImageKey = "ContinuousLoad_24.png"

        oContinuousLoad.TreeNode = oContinuousLoadTreeNode

        ' Newer files store the load under its file Id, and older files use the add without an id;
        ' unlike ReadNodalLoad, the load is added even if no member was found.
        If Me.VersionOfOpenedFile >= 2012.1 Then
            Me.DataModel.addLoad(oContinuousLoad.Id, oContinuousLoad)
        Else
            Me.DataModel.addLoad(oContinuousLoad)
        End If
    End Sub


#End Region


End Class
