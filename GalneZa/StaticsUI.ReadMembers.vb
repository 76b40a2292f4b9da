' Turns single-line XML-like elements from an opened model file into program objects. A SECTION
' line becomes a comma-separated record that frmAddSection writes to a user section text file
' chosen by its GroupName. STEELMEMBER and TIMBERMEMBER lines become member objects that get a
' tree node and are added to DataModel. All three readers share one hand-written attribute scanner
' that pairs quotation marks instead of using an XML parser. The member readers look up their
' start and end nodes in DataModel while scanning, so nodes must be loaded first, and
' VersionOfOpenedFile decides whether lookups use a numeric Id or a name.
Imports JalmeTra

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

#Region " RRW: Reading File"
    ''' <summary>
    ''' Parses one SECTION element's attributes into local numbers and passes them on as a single
    ''' text record. Any attribute missing from the line keeps its default, which is 0 for numbers
    ''' and empty text for the name, and is still written into the record.
    ''' </summary>
    Private Sub ReadSection(ByVal szLine)
        ' Each local holds one attribute, and the Select Case below fixes the mapping. For
        ' example, Ls lands in dB and Alpha lands in dt, so local names do not always match
        ' attribute names.
        Dim szName As String, dB As Double, dt As Double
        Dim dTf As Double, dTw As Double, dWpc As Double, dCh As Double
        Dim denY As Double, denZ As Double, depY As Double, depZ As Double
        Dim dg As Double, dh As Double, dw As Double, dW2 As Double, dWg As Double
        Dim din_Area As Double
        Dim din_It As Double, din_Iy As Double, din_Iz As Double, din_ri As Double, din_ro As Double
        Dim din_WplY As Double, din_WplZ As Double

        ' Removes the tag text so only the attribute list remains. For example, <SECTION Name="A"
        ' Area="2"></SECTION> becomes the text Name="A" Area="2" with a leading space.
        szLine = szLine.Replace("<SECTION", "")
        szLine = szLine.Replace("></SECTION>", "")

        ' An open tag or a "/>" ending still leaves a trailing '>', and this removes every '>' in
        ' the line. For "/>", the '/' that is left sits after the last quote, so the scanner
        ' ignores it.
        If szLine.Trim.EndsWith(">") Then
            szLine = szLine.Replace(">", "")
        End If

        Dim sectionID As String = ""
        Dim materialtype As String = ""
        Dim count As Integer = 0 ' Variable to track the number of opening and closing tags found
        Dim charStart As Integer = 0 'Index of the first character of a property

        ' Every second quotation mark closes one attribute. The slice runs from just after the
        ' previous closing quote up to and including this one. For the text Name="A" Area="2", the
        ' first slice is Name="A", because index 0 (the leading space) is skipped, and the second
        ' slice is Area="2" with a space in front. A value must not contain a quotation mark, or
        ' the pairing shifts.
        For i As Integer = 0 To szLine.Length - 1
            Dim character As String = szLine.Substring(i, 1)

            If character = Chr(34) Then ' a quotation mark was found
                count += 1 ' Increment the count
                If count = 2 Then
                    Dim keyvalue As String = szLine.Substring(charStart + 1, i - charStart) ' Get the property string - e.g. Id="1"
                    ' The split is on every '=', but only the first two pieces are used, so a
                    ' value that contains '=' is cut short at that point.
                    Dim propsplit As String() = keyvalue.Split("=")
                    Dim nameProperty As String = ""
                    Dim valueProperty As String = ""

                    ' If a slice has no '=', the name stays empty. An empty name matches no case,
                    ' so the slice is skipped.
                    If propsplit.GetUpperBound(0) > 0 Then
                        nameProperty = propsplit(0).Trim
                        valueProperty = propsplit(1).Trim.Replace(Chr(34), "")
                    End If

                    Select Case nameProperty
                        Case "Name"
                            szName = valueProperty
                        Case "GroupName"
                            materialtype = valueProperty
                        Case "Area"
                            din_Area = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "Alpha"
                            dt = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "Ls"
                            dB = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "Wpc"
                            dWpc = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "Ch"
                            dCh = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "enY"
                            denY = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "enZ"
                            denZ = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "epY"
                            depY = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "epZ"
                            depZ = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "g"
                            dg = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "h"
                            dh = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "w"
                            dw = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "Wg"
                            dWg = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "W2"
                            dW2 = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "It"
                            din_It = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "Iy"
                            din_Iy = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "Iz"
                            din_Iz = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "ri"
                            din_ri = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "ro"
                            din_ro = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "tf"
                            dTf = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "tw"
                            dTw = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "WplY"
                            din_WplY = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                        Case "WplZ"
                            din_WplZ = Convert.ToDouble(valueProperty.Trim(), Globalization.CultureInfo.InvariantCulture)
                    End Select

                    ' Moving charStart to this closing quote makes the next slice start right
                    ' after it.
                    charStart = i
                    count = 0 ' Reset the count to 0
                End If
            End If
        Next

        ' The branch that matches GroupName appends a file name to this folder path. If no branch
        ' matches, the bare folder path and an empty record are still passed to the writer below.
        Dim userdir As String = BrimevioFileIO.clsPaths.GetUserRoamingApplicationDataFolder
        Dim secdata As String = ""

        ' Each number is formatted with the current culture, and then every comma is turned into a
        ' dot. On a comma-decimal locale, 12,5 becomes 12.5, which keeps the comma free to act as
        ' the field separator. Records have the form "Name = v1,v2,...". This branch writes 16
        ' values: Wg, Ls, w, tw, then Area, It, Iy, Iz, Wpc, epY, enY, epZ, enZ, WplY, WplZ and
        ' finally Alpha. Note that epY comes before enY.
        If materialtype = "User Circular Hollow Sections" Then
            userdir = userdir & "UserSteelSections.txt"

            secdata = szName & " = " & dWg.ToString().Replace(",", ".") & "," & _
               dB.ToString().Replace(",", ".") & "," & _
               dw.ToString().Replace(",", ".") & "," & _
               dTw.ToString().Replace(",", ".") & "," & _
               din_Area.ToString().Replace(",", ".") & "," & _
               din_It.ToString().Replace(",", ".") & "," & _
               din_Iy.ToString().Replace(",", ".") & "," & _
               din_Iz.ToString().Replace(",", ".") & "," & _
               dWpc.ToString().Replace(",", ".") & "," & _
               depY.ToString().Replace(",", ".") & "," & _
               denY.ToString().Replace(",", ".") & "," & _
               depZ.ToString().Replace(",", ".") & "," & _
               denZ.ToString().Replace(",", ".") & "," & _
               din_WplY.ToString().Replace(",", ".") & "," & _
               din_WplZ.ToString().Replace(",", ".") & "," & _
               dt.ToString().Replace(",", ".")
        End If

        ' Writes an 18-value record to the steel file: Wg, Ls, h, w, tw, tf, then the same
        ' Area-to-Alpha sequence as the hollow-section record.
        If materialtype = "C, Welded" Then
            userdir = userdir & "UserSteelSections.txt"
            secdata = szName & " = " & dWg.ToString().Replace(",", ".") & "," & _
                dB.ToString().Replace(",", ".") & "," & _
                dh.ToString().Replace(",", ".") & "," & _
                dw.ToString().Replace(",", ".") & "," & _
                dTw.ToString().Replace(",", ".") & "," & _
                dTf.ToString().Replace(",", ".") & "," & _
                din_Area.ToString().Replace(",", ".") & "," & _
                din_It.ToString().Replace(",", ".") & "," & _
                din_Iy.ToString().Replace(",", ".") & "," & _
                din_Iz.ToString().Replace(",", ".") & "," & _
                dWpc.ToString().Replace(",", ".") & "," & _
                depY.ToString().Replace(",", ".") & "," & _
                denY.ToString().Replace(",", ".") & "," & _
                depZ.ToString().Replace(",", ".") & "," & _
                denZ.ToString().Replace(",", ".") & "," & _
                din_WplY.ToString().Replace(",", ".") & "," & _
                din_WplZ.ToString().Replace(",", ".") & "," & _
                dt.ToString().Replace(",", ".")
        End If

        ' Uses the same file and the same 18-value order as the C, Welded record, so the two
        ' layouts must be kept in step.
        If materialtype = "I, Welded" Then
            userdir = userdir & "UserSteelSections.txt"
            secdata = szName & " = " & dWg.ToString().Replace(",", ".") & "," & _
               dB.ToString().Replace(",", ".") & "," & _
               dh.ToString().Replace(",", ".") & "," & _
               dw.ToString().Replace(",", ".") & "," & _
               dTw.ToString().Replace(",", ".") & "," & _
               dTf.ToString().Replace(",", ".") & "," & _
               din_Area.ToString().Replace(",", ".") & "," & _
               din_It.ToString().Replace(",", ".") & "," & _
               din_Iy.ToString().Replace(",", ".") & "," & _
               din_Iz.ToString().Replace(",", ".") & "," & _
               dWpc.ToString().Replace(",", ".") & "," & _
               depY.ToString().Replace(",", ".") & "," & _
               denY.ToString().Replace(",", ".") & "," & _
               depZ.ToString().Replace(",", ".") & "," & _
               denZ.ToString().Replace(",", ".") & "," & _
               din_WplY.ToString().Replace(",", ".") & "," & _
               din_WplZ.ToString().Replace(",", ".") & "," & _
               dt.ToString().Replace(",", ".")
        End If

        ' Box sections insert W2 and g after w and before tw and tf, which gives 20 values.
        If materialtype = "Box, Welded" Then
            userdir = userdir & "UserSteelSections.txt"
            secdata = szName & " = " & dWg.ToString().Replace(",", ".") & "," & _
                dB.ToString().Replace(",", ".") & "," & _
                dh.ToString().Replace(",", ".") & "," & _
                dw.ToString().Replace(",", ".") & "," & _
                dW2.ToString().Replace(",", ".") & "," & _
                dg.ToString().Replace(",", ".") & "," & _
                dTw.ToString().Replace(",", ".") & "," & _
                dTf.ToString().Replace(",", ".") & "," & _
                din_Area.ToString().Replace(",", ".") & "," & _
                din_It.ToString().Replace(",", ".") & "," & _
                din_Iy.ToString().Replace(",", ".") & "," & _
                din_Iz.ToString().Replace(",", ".") & "," & _
                dWpc.ToString().Replace(",", ".") & "," & _
                depY.ToString().Replace(",", ".") & "," & _
                denY.ToString().Replace(",", ".") & "," & _
                depZ.ToString().Replace(",", ".") & "," & _
                denZ.ToString().Replace(",", ".") & "," & _
                din_WplY.ToString().Replace(",", ".") & "," & _
                din_WplZ.ToString().Replace(",", ".") & "," & _
                dt.ToString().Replace(",", ".")
        End If

        ' Both timber group names produce one shared layout in the timber file. ro is in the fifth
        ' position, after w, for 17 values in total.
        If materialtype = "User, Raw" Or materialtype = "User, Dimensioned" Then
            userdir = userdir & "UserTimberSections.txt"
            secdata = szName & " = " & dWg.ToString().Replace(",", ".") & "," & _
                dB.ToString().Replace(",", ".") & "," & _
                dh.ToString().Replace(",", ".") & "," & _
                dw.ToString().Replace(",", ".") & "," & _
                din_ro.ToString().Replace(",", ".") & "," & _
                din_Area.ToString().Replace(",", ".") & "," & _
                din_It.ToString().Replace(",", ".") & "," & _
                din_Iy.ToString().Replace(",", ".") & "," & _
                din_Iz.ToString().Replace(",", ".") & "," & _
                dWpc.ToString().Replace(",", ".") & "," & _
                depY.ToString().Replace(",", ".") & "," & _
                denY.ToString().Replace(",", ".") & "," & _
                depZ.ToString().Replace(",", ".") & "," & _
                denZ.ToString().Replace(",", ".") & "," & _
                din_WplY.ToString().Replace(",", ".") & "," & _
                din_WplZ.ToString().Replace(",", ".") & "," & _
                dt.ToString().Replace(",", ".")
        End If

        ' The concrete record has the same 17-value shape as the timber one, but with Ch in the
        ' fifth position instead of ro.
        If materialtype = "User, Rectangular" Then
            userdir = userdir & "UserConcreteSections.txt"
            secdata = szName & " = " & dWg.ToString().Replace(",", ".") & "," & _
                dB.ToString().Replace(",", ".") & "," & _
                dh.ToString().Replace(",", ".") & "," & _
                dw.ToString().Replace(",", ".") & "," & _
                dCh.ToString().Replace(",", ".") & "," & _
                din_Area.ToString().Replace(",", ".") & "," & _
                din_It.ToString().Replace(",", ".") & "," & _
                din_Iy.ToString().Replace(",", ".") & "," & _
                din_Iz.ToString().Replace(",", ".") & "," & _
                dWpc.ToString().Replace(",", ".") & "," & _
                depY.ToString().Replace(",", ".") & "," & _
                denY.ToString().Replace(",", ".") & "," & _
                depZ.ToString().Replace(",", ".") & "," & _
                denZ.ToString().Replace(",", ".") & "," & _
                din_WplY.ToString().Replace(",", ".") & "," & _
                din_WplZ.ToString().Replace(",", ".") & "," & _
                dt.ToString().Replace(",", ".")
        End If

        ' Writing is handed to a new frmAddSection instance, which receives the path, group name,
        ' section name and the record built above.
        Dim dlg As New frmAddSection
        dlg.WriteSectiontoFile(userdir, materialtype, szName, secdata)
    End Sub

    ''' <summary>
    ''' Builds a steel member from one STEELMEMBER element. The section, material and end-node
    ''' attributes are turned into objects here. Every other attribute goes to SetProperty as raw
    ''' Key="value" text. The member then gets a tree node and is registered in DataModel.
    ''' </summary>
    Private Sub ReadSteelMember(ByVal szLine As String, ByVal oParentNode As TreeNode)
        Dim oMember As New clsUISteelMember

        szLine = szLine.Replace("<STEELMEMBER", "")
        szLine = szLine.Replace("></STEELMEMBER>", "")
        If szLine.Trim.EndsWith(">") Then szLine = szLine.Replace(">", "")

        ' Uses the same quote-pairing scanner as ReadSection, with the same slice boundaries and
        ' the same skipped first character.
        Dim count As Integer = 0
        Dim charStart As Integer = 0

        For i As Integer = 0 To szLine.Length - 1
            Dim characterMemb As String = szLine.Substring(i, 1)

            If characterMemb = Chr(34) Then ' a quotation mark was found
                count += 1 ' Increment the count
                If count = 2 Then
                    Dim keyvalue As String = szLine.Substring(charStart + 1, i - charStart) ' Get the property string - e.g. Id="1"
                    ' Keys are lower-cased before they are compared, so Section and SECTION both
                    ' match. Only propsplit(0) is checked, so a slice without '=' falls through to
                    ' SetProperty.
                    Dim propsplit As String() = keyvalue.Split("=")

                    ' The value must have the form "type;id". For example, T;7 gives type T and id
                    ' 7. Without a ';', reading element 1 of the split throws
                    ' IndexOutOfRangeException.
                    If propsplit(0).ToLower.Trim = "section" Then
                        Dim sseparato As String() = propsplit(1).Split(";")
                        Dim szsecId As String = sseparato(1).Trim.Replace(Chr(34), "")
                        Dim sztype As String = sseparato(0).Trim.Replace(Chr(34), "")

                        Dim section As New clsSection(frmSectionDatabase.MaterialTypes.Steel, sztype, szsecId, "")
                        oMember.Section = section
                    ElseIf propsplit(0).ToLower.Trim = "material" Then
                        Dim szmatID As String = propsplit(1).Trim.Replace(Chr(34), "")
                        ' The material kind is fixed to steel, and only the id comes from the
                        ' file.
                        Dim material As New clsMaterial(clsMaterial.MaterialTypes.hsc_steel, szmatID)
                        oMember.Material = material
                    ElseIf propsplit(0).ToLower.Trim = "startnode" Then
                        Dim startnode As clsUINode
                        ' From file version 2012.1 on, the value is converted implicitly to
                        ' Integer, which throws if it is not numeric, and the node is found by Id.
                        ' Earlier files store the node name instead. The lookup runs during the
                        ' scan, so the node must already be in DataModel.
                        If VersionOfOpenedFile >= 2012.1 Then
                            Dim szStartNodeID As Integer
                            szStartNodeID = propsplit(1).Trim.Replace(Chr(34), "")
                            startnode = Me.DataModel.getNodeWithId(szStartNodeID)
                        Else
                            Dim szStartNodeID As String
                            szStartNodeID = propsplit(1).Trim.Replace(Chr(34), "")
                            startnode = Me.DataModel.getNodeWithName(szStartNodeID)
                        End If
                        oMember.StartNode = startnode
                    ElseIf propsplit(0).ToLower.Trim = "endnode" Then
                        Dim endnode As clsUINode
                        ' The end node follows the same version rule as the start node.
                        If VersionOfOpenedFile >= 2012.1 Then
                            Dim szEndNodeID As Integer
                            szEndNodeID = propsplit(1).Trim.Replace(Chr(34), "")
                            endnode = Me.DataModel.getNodeWithId(szEndNodeID)
                        Else
                            Dim szEndNodeID As String
                            szEndNodeID = propsplit(1).Trim.Replace(Chr(34), "")
                            endnode = Me.DataModel.getNodeWithName(szEndNodeID)
                        End If
                        oMember.EndNode = endnode
                    Else
                        ' Any other key, such as Id="3", is passed whole, quotes included, for
                        ' SetProperty to parse.
                        SetProperty(oMember, keyvalue)
                    End If

                    charStart = i
                    count = 0 ' Reset the count to 0
                End If
            End If
        Next

        ' The node and the member reference each other. The tree node holds the member as
        ' UIObject, and the member keeps its TreeNode. The label reads Name only after all
        ' attributes have been applied.
        Dim oNode As New clsUITreeNodeMember
        oNode.UIObject = oMember
        oNode.Text = oMember.Name
        oNode.SelectedImageKey = "Members_24.png"
        oNode.ImageKey = "Members_24.png"
        oMember.TreeNode = oNode

        ' Newer files register the member under the Id read from the file. Older files use the
        ' addMember overload that takes no key.
        If VersionOfOpenedFile >= 2012.1 Then
            Me.DataModel.addMember(oMember.Id, oMember)
        Else
            Me.DataModel.addMember(oMember)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as ReadSteelMember, with three differences: timber section and
    ''' material kinds, an extra FloorMaterial attribute, and a call to CheckAndCorrectOpenedObject
    ''' before the tree node is built.
    ''' </summary>
    Private Sub ReadTimberMember(ByVal szLine As String, ByVal oParentNode As TreeNode)
        Dim oMember As New clsUITimberMember

        szLine = szLine.Replace("<TIMBERMEMBER", "")
        szLine = szLine.Replace("></TIMBERMEMBER>", "")
        If szLine.Trim.EndsWith(">") Then szLine = szLine.Replace(">", "")

        Dim count As Integer = 0
        Dim charStart As Integer = 0

        For i As Integer = 0 To szLine.Length - 1
            Dim characterMemb As String = szLine.Substring(i, 1)

            If characterMemb = Chr(34) Then ' a quotation mark was found
                count += 1 ' Increment the count
                If count = 2 Then
                    Dim keyvalue As String = szLine.Substring(charStart + 1, i - charStart) ' Get the property string - e.g. Id="1"
                    Dim propsplit As String() = keyvalue.Split("=")

                    ' Same "type;id" rule as for steel, except the section is created with the
                    ' timber material type.
                    If propsplit(0).ToLower.Trim = "section" Then
                        Dim sseparato As String() = propsplit(1).Split(";")
                        Dim szsecId As String = sseparato(1).Trim.Replace(Chr(34), "")
                        Dim sztype As String = sseparato(0).Trim.Replace(Chr(34), "")

                        Dim section As New clsSection(frmSectionDatabase.MaterialTypes.Timber, sztype, szsecId, "")
                        oMember.Section = section
                    ElseIf propsplit(0).ToLower.Trim = "material" Then
                        Dim szmatID As String = propsplit(1).Trim.Replace(Chr(34), "")
                        Dim material As New clsMaterial(clsMaterial.MaterialTypes.hsc_timber, szmatID)
                        oMember.Material = material
                    ElseIf propsplit(0).ToLower.Trim = "floormaterial" Then
                        Dim szmatID As String = propsplit(1).Trim.Replace(Chr(34), "")
                        Dim material As New clsMaterial(clsMaterial.MaterialTypes.hsc_timber, szmatID)
                        oMember.FloorMaterial = material
                    ElseIf propsplit(0).ToLower.Trim = "startnode" Then
                        Dim startnode As clsUINode
                        ' Same version switch as for steel: an Integer Id for 2012.1 and later, a
                        ' node name before that, with the node already present in DataModel.
                        If VersionOfOpenedFile >= 2012.1 Then
                            Dim szStartNodeID As Integer
                            szStartNodeID = propsplit(1).Trim.Replace(Chr(34), "")
                            startnode = Me.DataModel.getNodeWithId(szStartNodeID)
                        Else
                            Dim szStartNodeID As String
                            szStartNodeID = propsplit(1).Trim.Replace(Chr(34), "")
                            startnode = Me.DataModel.getNodeWithName(szStartNodeID)
                        End If
                        oMember.StartNode = startnode
                    ElseIf propsplit(0).ToLower.Trim = "endnode" Then
                        Dim endnode As clsUINode
                        If VersionOfOpenedFile >= 2012.1 Then
                            Dim szEndNodeID As Integer
                            szEndNodeID = propsplit(1).Trim.Replace(Chr(34), "")
                            endnode = Me.DataModel.getNodeWithId(szEndNodeID)
                        Else
                            Dim szEndNodeID As String
                            szEndNodeID = propsplit(1).Trim.Replace(Chr(34), "")
                            endnode = Me.DataModel.getNodeWithName(szEndNodeID)
                        End If
                        oMember.EndNode = endnode
                    Else
                        SetProperty(oMember, keyvalue)
                    End If

                    charStart = i
                    count = 0 ' Reset the count to 0
                End If
            End If
        Next

        ' This runs after every attribute has been applied and before the member is labelled and
        ' added to DataModel, so the tree node and registration see the member as it stands after
        ' the call.
        CheckAndCorrectOpenedObject(oMember)

        Dim oNode As New clsUITreeNodeMember
        oNode.UIObject = oMember
        oNode.Text = oMember.Name
        oNode.SelectedImageKey = "Members_24.png"
        oNode.ImageKey = "Members_24.png"
        oMember.TreeNode = oNode

        ' Uses the same Id-keyed or unkeyed registration as the steel reader, chosen by file
        ' version.
        If VersionOfOpenedFile >= 2012.1 Then
            Me.DataModel.addMember(oMember.Id, oMember)
        Else
            Me.DataModel.addMember(oMember)
        End If

    End Sub

#End Region

End Class
