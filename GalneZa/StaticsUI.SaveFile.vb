' Serializes the whole model held in DataModel into one XML text file by building each element as
' a string and writing it line by line through a single StreamWriter. The file starts with a
' header, the file version and the design-code settings. It then has one container element per
' model list, in a fixed order: sections, nodes, supports, members, column footings, joints and
' loads. Elements point to each other by Id, or by group and name for sections, and each list that
' is referred to is written before the lists that refer to it. The path is stored in Filename only
' after the writer has been disposed without an exception.
Imports System.IO
Imports JalmeTra

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

#Region "Save"
    ''' <summary>
    ''' Writes the model to szFileName. StreamWriter(String) creates the file or truncates an
    ''' existing one and encodes it as UTF-8, so any earlier content is lost as soon as the writer
    ''' opens. If any reference the method reads is Nothing, a NullReferenceException ends the save.
    ''' This covers a member's Section, Material, StartNode or EndNode, a support's Node, a
    ''' footing's Support or materials, and a load's Member or LoadCase. Using then disposes the
    ''' writer, so the file keeps whatever lines were written up to that point.
    ''' </summary>
    Public Sub SaveFile(ByVal szFileName As String)

        ' Open the file to write to.
        Using sw As StreamWriter = New StreamWriter(szFileName)

            ' Save File version and extensions

            sw.WriteLine("<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(39) & "UTF-8" & Chr(39) & "?>")
            ' The declaration just above puts double quotes around the version and single quotes
            ' around the encoding; XML accepts both. Every element written below is nested inside
            ' this DOCUMENT root, whose Type attribute is fixed to Statics. The root is closed
            ' only at the very end of the method.
            sw.WriteLine("<DOCUMENT Type=" & Chr(34) & "Statics" & Chr(34) & " >")

            ' Save current version of file...
            sw.WriteLine("<FILEVERSIONS>")
            ' FileVersion goes through the same comma-to-dot step used for every fractional value
            ' in this method. ToString formats numbers with the current culture, so a culture with
            ' a decimal comma would write 9,624. Replace turns that into 9.624, which keeps the
            ' file the same whatever the machine's regional settings. Values written with plain
            ' ToString and no Replace are left exactly as the culture formats them.
            sw.WriteLine("<FILEVERSION StaticsUI=" & Chr(34) & FileVersion.ToString.Replace(",", ".") & Chr(34) & "></FILEVERSION>")
            sw.WriteLine("</FILEVERSIONS>")

            ' Save system setting
            sw.WriteLine("<DESIGNCODE>")
            ' DesignCode writes its own settings straight into the same writer, so they land
            ' between the two DESIGNCODE tags. It has to leave sw open, because every section
            ' after this one keeps writing to it.
            DesignCode.SaveSettings(sw)
            sw.WriteLine("</DESIGNCODE>")

            ' For sections we do not save doubles (default, bottom, top). So we need to keep track on what we save and not.
            Dim savedSections As New List(Of String)

            ' Save unique section ( will replace each other if saved twice)
            sw.WriteLine("<SECTIONS>")
            ' The loop walks the members, not a list of sections. So a section is written only if
            ' at least one member uses it, and sections appear in the order their first member
            ' appears in MemberList.
            For Each clsMember As JalmeTra.clsUIMember In DataModel.MemberList

                ' Only sections in these seven groups get a full SECTION element; the comparisons
                ' are exact string matches. A member using a section from any other group keeps
                ' just the GroupName;Name reference written in its member element. Or evaluates
                ' all seven comparisons for each member, since it does not short-circuit.
                If clsMember.Section.GroupName = "I, Welded" Or clsMember.Section.GroupName = "User Circular Hollow Sections" Or clsMember.Section.GroupName = "C, Welded" Or
                clsMember.Section.GroupName = "Box, Welded" Or clsMember.Section.GroupName = "User, Rectangular" Or clsMember.Section.GroupName = "User, Raw" Or
                clsMember.Section.GroupName = "User, Dimensioned" Then

                    ' Duplicates are tracked by section Name alone, not by group. If two members
                    ' both use section A of group I, Welded, one SECTION element is written. A
                    ' later section also named A in group Box, Welded would be skipped, because
                    ' the name is already in the list.
                    If Not savedSections.Contains(clsMember.Section.Name) Then
                        savedSections.Add(clsMember.Section.Name)
                        ' Each attribute is appended as name, equals sign, quoted value and a
                        ' trailing space. The element is then closed with an explicit end tag, so
                        ' each section takes exactly one line of the file.
                        Dim strSectionLine As String = "<SECTION "
                        ' All numeric section properties pass through Replace(",", "."), so a
                        ' fractional value formatted as 12,5 is stored as 12.5. A very small value
                        ' comes out in exponent form, for example 1E-06, and Replace leaves it
                        ' unchanged.
                        strSectionLine = strSectionLine & "Area=" & Chr(34) & clsMember.Section.Area.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Alpha=" & Chr(34) & clsMember.Section.Alpha.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Ls=" & Chr(34) & clsMember.Section.Ls.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Wpc=" & Chr(34) & clsMember.Section.Wpc.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Wg=" & Chr(34) & clsMember.Section.Wg.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Ch=" & Chr(34) & clsMember.Section.ch.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "enY=" & Chr(34) & clsMember.Section.enY.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "enZ=" & Chr(34) & clsMember.Section.enZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "epY=" & Chr(34) & clsMember.Section.epY.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "epZ=" & Chr(34) & clsMember.Section.epZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "g=" & Chr(34) & clsMember.Section.g.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Gcy=" & Chr(34) & clsMember.Section.Gcy.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Gcz=" & Chr(34) & clsMember.Section.Gcz.ToString.Replace(",", ".") & Chr(34) & " "
                        ' GroupName is written raw, without Replace, so the comma inside a group
                        ' such as I, Welded is kept. It must stay that way to match the group part
                        ' of the member's Section reference.
                        strSectionLine = strSectionLine & "GroupName=" & Chr(34) & clsMember.Section.GroupName & Chr(34) & " "
                        strSectionLine = strSectionLine & "h=" & Chr(34) & clsMember.Section.h.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "It=" & Chr(34) & clsMember.Section.It.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Iy=" & Chr(34) & clsMember.Section.Iy.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Iz=" & Chr(34) & clsMember.Section.Iz.ToString.Replace(",", ".") & Chr(34) & " "
                        ' Name is the same key used for duplicate tracking above. It is also the
                        ' part after the semicolon in each member's Section attribute.
                        strSectionLine = strSectionLine & "Name=" & Chr(34) & clsMember.Section.Name & Chr(34) & " "
                        strSectionLine = strSectionLine & "ri=" & Chr(34) & clsMember.Section.ri.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "ro=" & Chr(34) & clsMember.Section.ro.ToString.Replace(",", ".") & Chr(34) & " "
                        ' SectionType is written as it stands, with no comma replacement.
                        strSectionLine = strSectionLine & "SectionType=" & Chr(34) & clsMember.Section.SectionType & Chr(34) & " "
                        strSectionLine = strSectionLine & "tf=" & Chr(34) & clsMember.Section.tf.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "tw=" & Chr(34) & clsMember.Section.tw.ToString.Replace(",", ".") & Chr(34) & " "
                        ' The Type attribute carries the same SectionType value as the SectionType
                        ' attribute above, so the section type appears twice in each SECTION
                        ' element.
                        strSectionLine = strSectionLine & "Type=" & Chr(34) & clsMember.Section.SectionType & Chr(34) & " "
                        strSectionLine = strSectionLine & "w=" & Chr(34) & clsMember.Section.w.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "W2=" & Chr(34) & clsMember.Section.W2.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "WplY=" & Chr(34) & clsMember.Section.WplY.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "WplZ=" & Chr(34) & clsMember.Section.WplZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Wt=" & Chr(34) & clsMember.Section.Wt.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Wy=" & Chr(34) & clsMember.Section.Wy.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "Wz=" & Chr(34) & clsMember.Section.Wz.ToString.Replace(",", ".") & Chr(34) & " "
                        strSectionLine = strSectionLine & "></SECTION>"
                        sw.WriteLine(strSectionLine)
                    End If

                End If

            Next

            ' The SECTIONS container is closed even when no member matched a listed group, so an
            ' empty model still writes an opening and closing SECTIONS pair.
            sw.WriteLine("</SECTIONS>")
            ' The list is not read again after this point. Setting it to Nothing only drops the
            ' local reference before the node output begins.
            savedSections = Nothing

            ' Save Nodes
            sw.WriteLine("<NODES>")
            ' Every node in NodeList is written, with no filtering. Supports and members later
            ' refer to a node only by the Id written here, so these Ids are what connect the file
            ' together.
            For Each cNode As clsUINode In DataModel.NodeList
                Dim strNodeLine As String = "<NODE "
                strNodeLine = strNodeLine & "Name=" & Chr(34) & cNode.Name & Chr(34) & " "
                ' Coordinates use the comma-to-dot replacement, so x of 2,75 under a comma culture
                ' is stored as 2.75. The node Id also goes through Replace, which does not change
                ' an integer-style text.
                strNodeLine = strNodeLine & "x=" & Chr(34) & cNode.x.ToString.Replace(",", ".") & Chr(34) & " "
                strNodeLine = strNodeLine & "y=" & Chr(34) & cNode.y.ToString.Replace(",", ".") & Chr(34) & " "
                strNodeLine = strNodeLine & "z=" & Chr(34) & cNode.z.ToString.Replace(",", ".") & Chr(34) & " "
                strNodeLine = strNodeLine & "Id=" & Chr(34) & cNode.Id.ToString.Replace(",", ".") & Chr(34) & " "
                strNodeLine = strNodeLine & "></NODE>"
                sw.WriteLine(strNodeLine)
            Next
            sw.WriteLine("</NODES>")

            ' Save supports
            sw.WriteLine("<SUPPORTS>")
            ' Supports are written after nodes so that every Node attribute points to a NODE
            ' element already in the file. Node must not be Nothing, because its Id is read
            ' unconditionally.
            For Each cSupport As clsUISupport In DataModel.SupportList
                Dim strSupportLine As String = "<SUPPORT "
                strSupportLine = strSupportLine & "Name=" & Chr(34) & cSupport.Name & Chr(34) & " "
                strSupportLine = strSupportLine & "Node=" & Chr(34) & cSupport.Node.Id & Chr(34) & " "
                strSupportLine = strSupportLine & "Id=" & Chr(34) & cSupport.Id & Chr(34) & " "
                ' The six fixity values TX, TY, TZ, RX, RY and RZ are written with plain ToString
                ' and no comma replacement, exactly as their type formats them.
                strSupportLine = strSupportLine & "TX=" & Chr(34) & cSupport.TX.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "TY=" & Chr(34) & cSupport.TY.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "TZ=" & Chr(34) & cSupport.TZ.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "RX=" & Chr(34) & cSupport.RX.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "RY=" & Chr(34) & cSupport.RY.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "RZ=" & Chr(34) & cSupport.RZ.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "></SUPPORT>"
                sw.WriteLine(strSupportLine)
            Next
            sw.WriteLine("</SUPPORTS>")

            ' Save members
            sw.WriteLine("<MEMBERS>")
            ' The member list is walked a second time, now to write the member elements
            ' themselves. The SECTIONS block is already complete at this point, so each member's
            ' Section attribute can point to a section element written earlier where one exists.
            For Each clsMember As JalmeTra.clsUIMember In DataModel.MemberList

                ' Dispatch is on the exact runtime type name, and there is no Case Else. A member
                ' of any other type, including a subclass with a different name, produces no
                ' element and is left out of the file without any error.
                Select Case clsMember.GetType.Name

                    Case "clsUISteelMember"

                        ' The cast matches the type name that selected this branch. Properties
                        ' common to all members are read through clsMember, and steel-only ones
                        ' such as UsePlasticTheory are read through cSteelMember.
                        Dim cSteelMember As JalmeTra.clsUISteelMember = CType(clsMember, JalmeTra.clsUISteelMember)
                        Dim strSteelMemberLine As String = "<STEELMEMBER "
                        strSteelMemberLine = strSteelMemberLine & "Name=" & Chr(34) & cSteelMember.Name & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "Id=" & Chr(34) & cSteelMember.Id & Chr(34) & " "
                        ' StartNode and EndNode are stored as node Ids. They link back to the NODE
                        ' elements written earlier, not to node names.
                        strSteelMemberLine = strSteelMemberLine & "StartNode=" & Chr(34) & cSteelMember.StartNode.Id & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "EndNode=" & Chr(34) & cSteelMember.EndNode.Id & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "Material=" & Chr(34) & clsMember.Material.Name.ToString & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "RotationAngle=" & Chr(34) & clsMember.RotationAngle.ToString.Replace(",", ".") & Chr(34) & " "
                        ' The section reference joins group and name with a semicolon. Group I,
                        ' Welded with section name A gives Section="I, Welded;A". The semicolon is
                        ' used because the group names themselves contain commas.
                        strSteelMemberLine = strSteelMemberLine & "Section=" & Chr(34) & clsMember.Section.GroupName & ";" & clsMember.Section.Name & Chr(34) & " "
                        ' AddSelfWeights is a plain ToString, so a Boolean is written as True or
                        ' False. The buckling lengths and types that follow use the comma-to-dot
                        ' replacement.
                        strSteelMemberLine = strSteelMemberLine & "AddSelfWeights=" & Chr(34) & clsMember.AddSelfWeights.ToString & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "BucklingLenghtY=" & Chr(34) & clsMember.BucklingLenghtY.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "BucklingLenghtZ=" & Chr(34) & clsMember.BucklingLenghtZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "BucklingTypeY=" & Chr(34) & clsMember.BucklingTypeY.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "BucklingTypeZ=" & Chr(34) & clsMember.BucklingTypeZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "LoadLevel=" & Chr(34) & clsMember.LoadLevel.ToString.Replace(",", ".") & Chr(34) & " "
                        ' The lateral-torsional buckling settings are written separately for the
                        ' lower and upper side, each with its own length and type.
                        strSteelMemberLine = strSteelMemberLine & "LTBucklingLenghtLower=" & Chr(34) & clsMember.LTBucklingLenghtLower.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "LTBucklingLenghtUpper=" & Chr(34) & clsMember.LTBucklingLenghtUpper.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "LTBucklingTypeLower=" & Chr(34) & clsMember.LTBucklingTypeLower.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "LTBucklingTypeUpper=" & Chr(34) & clsMember.LTBucklingTypeUpper.ToString.Replace(",", ".") & Chr(34) & " "
                        ' UsePlasticTheory is the only attribute here read through the
                        ' steel-specific reference. Every other attribute in this element comes
                        ' from the common member properties.
                        strSteelMemberLine = strSteelMemberLine & "UsePlasticTheory=" & Chr(34) & cSteelMember.UsePlasticTheory.ToString & Chr(34) & " "
                        ' End and start releases are written with plain ToString, in whatever text
                        ' form their type produces.
                        strSteelMemberLine = strSteelMemberLine & "EndRelease=" & Chr(34) & clsMember.EndRelease.ToString & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "StartRelease=" & Chr(34) & clsMember.StartRelease.ToString & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "ManualBucklingLenghtY=" & Chr(34) & clsMember.ManualBucklingLenghtY.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "ManualBucklingLenghtZ=" & Chr(34) & clsMember.ManualBucklingLenghtZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "UseManualBucklingLenghtY=" & Chr(34) & clsMember.UseManualBucklingLenghtY.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "UseManualBucklingLenghtZ=" & Chr(34) & clsMember.UseManualBucklingLenghtZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "UseManualLTBUpper=" & Chr(34) & clsMember.UseManualLTBUpper.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "UseManualLTBLower=" & Chr(34) & clsMember.UseManualLTBLower.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "OtherSupportwidth=" & Chr(34) & clsMember.OtherSupportWidth.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "MemberSupportWidth=" & Chr(34) & clsMember.MemberSupportWidth.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "UseManualMemberwidth=" & Chr(34) & clsMember.UseManualMemberwidth.ToString.Replace(",", ".") & Chr(34) & " "
                        ' The displacement limits form twelve attributes: Z and Y directions, each
                        ' with Local and Global, each with Type, Value and Div. The same twelve
                        ' appear, under the same names, for timber and concrete members.
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitZLocalType=" & Chr(34) & clsMember.DisplacementLimitZLocalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitZGlobalType=" & Chr(34) & clsMember.DisplacementLimitZGlobalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitZLocalValue=" & Chr(34) & clsMember.DisplacementLimitZLocalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitZGlobalValue=" & Chr(34) & clsMember.DisplacementLimitZGlobalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitZLocalDiv=" & Chr(34) & clsMember.DisplacementLimitZLocalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitZGlobalDiv=" & Chr(34) & clsMember.DisplacementLimitZGlobalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitYLocalType=" & Chr(34) & clsMember.DisplacementLimitYLocalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitYGlobalType=" & Chr(34) & clsMember.DisplacementLimitYGlobalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitYLocalValue=" & Chr(34) & clsMember.DisplacementLimitYLocalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitYGlobalValue=" & Chr(34) & clsMember.DisplacementLimitYGlobalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitYLocalDiv=" & Chr(34) & clsMember.DisplacementLimitYLocalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        strSteelMemberLine = strSteelMemberLine & "DisplacementLimitYGlobalDiv=" & Chr(34) & clsMember.DisplacementLimitYGlobalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        ' The steel element is closed on the same line, so each steel member takes
                        ' exactly one line of the file.
                        strSteelMemberLine = strSteelMemberLine & "></STEELMEMBER>"
                        sw.WriteLine(strSteelMemberLine)

                    ' Timber members carry the common member attributes plus timber-specific ones:
                    ' load duration, service class, moisture finishing and the floor and
                    ' glued-connection settings.
                    Case "clsUITimberMember"

                        Dim cTimberMember As JalmeTra.clsUITimberMember = CType(clsMember, JalmeTra.clsUITimberMember)
                        Dim strTimberMemberLine As String = "<TIMBERMEMBER "
                        strTimberMemberLine = strTimberMemberLine & "Name=" & Chr(34) & cTimberMember.Name & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "Id=" & Chr(34) & cTimberMember.Id & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "StartNode=" & Chr(34) & cTimberMember.StartNode.Id & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "EndNode=" & Chr(34) & cTimberMember.EndNode.Id & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "Material=" & Chr(34) & clsMember.Material.Name & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "RotationAngle=" & Chr(34) & clsMember.RotationAngle.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "Section=" & Chr(34) & clsMember.Section.GroupName & ";" & clsMember.Section.Name & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "AddSelfWeights=" & Chr(34) & clsMember.AddSelfWeights.ToString & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "BucklingLenghtY=" & Chr(34) & clsMember.BucklingLenghtY.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "BucklingLenghtZ=" & Chr(34) & clsMember.BucklingLenghtZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "BucklingTypeY=" & Chr(34) & clsMember.BucklingTypeY.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "BucklingTypeZ=" & Chr(34) & clsMember.BucklingTypeZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "LoadLevel=" & Chr(34) & clsMember.LoadLevel.ToString.Replace(",", ".") & Chr(34) & " "
                        ' LoadDuration and ServiceClass are concatenated directly, with neither
                        ' ToString nor Replace, so they appear in the file as their default string
                        ' conversion.
                        strTimberMemberLine = strTimberMemberLine & "LoadDuration=" & Chr(34) & cTimberMember.LoadDuration & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "ServiceClass=" & Chr(34) & cTimberMember.ServiceClass & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "LTBucklingLenghtLower=" & Chr(34) & clsMember.LTBucklingLenghtLower.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "LTBucklingLenghtUpper=" & Chr(34) & clsMember.LTBucklingLenghtUpper.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "LTBucklingTypeLower=" & Chr(34) & clsMember.LTBucklingTypeLower.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "LTBucklingTypeUpper=" & Chr(34) & clsMember.LTBucklingTypeUpper.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "ManualBucklingLenghtY=" & Chr(34) & clsMember.ManualBucklingLenghtY.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "ManualBucklingLenghtZ=" & Chr(34) & clsMember.ManualBucklingLenghtZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "EndRelease=" & Chr(34) & clsMember.EndRelease.ToString & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "StartRelease=" & Chr(34) & clsMember.StartRelease.ToString & Chr(34) & " "
                        ' ManualBucklingLenghtY and ManualBucklingLenghtZ are appended here a
                        ' second time, with the same names and values already added a few lines
                        ' above.
                        strTimberMemberLine = strTimberMemberLine & "ManualBucklingLenghtY=" & Chr(34) & clsMember.ManualBucklingLenghtY.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "ManualBucklingLenghtZ=" & Chr(34) & clsMember.ManualBucklingLenghtZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "UseManualBucklingLenghtY=" & Chr(34) & clsMember.UseManualBucklingLenghtY.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "UseManualBucklingLenghtZ=" & Chr(34) & clsMember.UseManualBucklingLenghtZ.ToString.Replace(",", ".") & Chr(34) & " "
                        ' FinishingAgainstMoisture is written through plain ToString. The
                        ' support-width attributes that follow match the steel element.
                        strTimberMemberLine = strTimberMemberLine & "FinishingAgainstMoisture=" & Chr(34) & cTimberMember.FinishingAgainstMoisture.ToString & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "OtherSupportwidth=" & Chr(34) & clsMember.OtherSupportWidth.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "MemberSupportWidth=" & Chr(34) & clsMember.MemberSupportWidth.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "UseManualMemberwidth=" & Chr(34) & clsMember.UseManualMemberwidth.ToString.Replace(",", ".") & Chr(34) & " "
                        ' The floor attributes are written for every timber member, whether or not
                        ' FloorBeam is set. So FloorMaterial must be a real object even when the
                        ' floor is not used, because its Name is read unconditionally.
                        strTimberMemberLine = strTimberMemberLine & "FloorBeam=" & Chr(34) & cTimberMember.FloorBeam.ToString & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "FloorMaterial=" & Chr(34) & cTimberMember.FloorMaterial.Name & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "FloorWidth=" & Chr(34) & cTimberMember.FloorWidth.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "FloorSupportedOnFourSides=" & Chr(34) & cTimberMember.FloorSupportedOnFourSides.ToString & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "GlueConnection=" & Chr(34) & cTimberMember.GlueConnection.ToString & Chr(34) & " "
                        ' DistanceBetweenBeams and FloorSlabThickness use the comma-to-dot
                        ' replacement. GlueConnection and FloorStiffeners use plain ToString.
                        strTimberMemberLine = strTimberMemberLine & "DistanceBetweenBeams=" & Chr(34) & cTimberMember.DistanceBetweenBeams.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "FloorSlabThickness=" & Chr(34) & cTimberMember.FloorSlabThickness.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "FloorStiffeners=" & Chr(34) & cTimberMember.FloorStiffeners.ToString & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitZLocalType=" & Chr(34) & clsMember.DisplacementLimitZLocalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitZGlobalType=" & Chr(34) & clsMember.DisplacementLimitZGlobalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitZLocalValue=" & Chr(34) & clsMember.DisplacementLimitZLocalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitZGlobalValue=" & Chr(34) & clsMember.DisplacementLimitZGlobalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitZLocalDiv=" & Chr(34) & clsMember.DisplacementLimitZLocalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitZGlobalDiv=" & Chr(34) & clsMember.DisplacementLimitZGlobalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitYLocalType=" & Chr(34) & clsMember.DisplacementLimitYLocalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitYGlobalType=" & Chr(34) & clsMember.DisplacementLimitYGlobalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitYLocalValue=" & Chr(34) & clsMember.DisplacementLimitYLocalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitYGlobalValue=" & Chr(34) & clsMember.DisplacementLimitYGlobalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitYLocalDiv=" & Chr(34) & clsMember.DisplacementLimitYLocalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "DisplacementLimitYGlobalDiv=" & Chr(34) & clsMember.DisplacementLimitYGlobalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        strTimberMemberLine = strTimberMemberLine & "></TIMBERMEMBER>"
                        ' Like the steel element, the timber element is complete on one line,
                        ' including its end tag.
                        sw.WriteLine(strTimberMemberLine)

                    ' Concrete members add reinforcement, cover, exposure, creep and shear
                    ' settings to the common member attributes. Their element is written over two
                    ' lines, unlike steel and timber.
                    Case "clsUIConcreteMember"
                        ' <CONCRETEMEMBER Name="Member 1" Id="2" StartNode="1" 
                        ' EndNode="2" Material="C25/30" RotationAngle="0" AddSelfWeights="True" 
                        ' Section="Rectangular Concrete Sections;1600x400" ConcreteCover="25" 
                        ' ShortTermLoad="True" ExposureClass="1" OtherSupportwidth="0" 
                        ' MemberSupportWidth="1E-06" UseManualMemberwidth="False" 
                        ' BucklingLenghtZ="1" BucklingLenghtY="1" 
                        ' BucklingTypeZ="4" BucklingTypeY="2" EndRelease="000000" StartRelease="000000" 
                        ' Theta="1" DryingTime="28" CementClass="1" DryingOutside="True" ShearWithconcentratedLoad="False" 
                        ' ManualBucklingLenghtY="9,624" ManualBucklingLenghtZ="7" UseManualBucklingLenghtY="False" 
                        ' UseManualBucklingLenghtZ="False" DisplacementLimitZLocalType="0" 
                        ' DisplacementLimitZGlobalType="0" DisplacementLimitZLocalValue="300" 
                        ' DisplacementLimitZGlobalValue="300" DisplacementLimitZLocalDiv="250" 
                        ' DisplacementLimitZGlobalDiv="1000" DisplacementLimitYLocalType="0" 
                        ' DisplacementLimitYGlobalType="0" DisplacementLimitYLocalValue="300" 
                        ' DisplacementLimitYGlobalValue="300" DisplacementLimitYLocalDiv="250" 
                        ' DisplacementLimitYGlobalDiv="1000" ShearRebarDiameter="12" 
                        ' ShearRebarDivision="125" NumberOfColumnsY="4" NumberOfColumnsZ="4" 
                        ' DoubleShearRebars="False"  
                        ' RebarMaterial="Steel (BK)" DuctilityClass="B/C"  ></CONCRETEMEMBER>
                        Dim cConcreteMember As JalmeTra.clsUIConcreteMember = CType(clsMember, JalmeTra.clsUIConcreteMember)
                        ' The attribute order here differs from the sample above and from the
                        ' steel element; for example, BucklingLenghtZ comes before
                        ' BucklingLenghtY. XML gives no meaning to attribute order, so only the
                        ' names matter to anything reading the file.
                        Dim strConcreteMemberLine As String = "<CONCRETEMEMBER "
                        strConcreteMemberLine = strConcreteMemberLine & "Name=" & Chr(34) & cConcreteMember.Name & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "Id=" & Chr(34) & cConcreteMember.Id & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "StartNode=" & Chr(34) & cConcreteMember.StartNode.Id & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "EndNode=" & Chr(34) & cConcreteMember.EndNode.Id & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "Material=" & Chr(34) & clsMember.Material.Name & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "RotationAngle=" & Chr(34) & clsMember.RotationAngle.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "AddSelfWeights=" & Chr(34) & clsMember.AddSelfWeights.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "Section=" & Chr(34) & clsMember.Section.GroupName & ";" & clsMember.Section.Name & Chr(34) & " "
                        ' The reinforcement material is written by its Name, so RebarMaterial must
                        ' not be Nothing. DuctilityClass is written raw.
                        strConcreteMemberLine = strConcreteMemberLine & "RebarMaterial=" & Chr(34) & cConcreteMember.RebarMaterial.Name & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DuctilityClass=" & Chr(34) & cConcreteMember.DuctilityClass & Chr(34) & " "
                        ' ConcreteCover gets the comma-to-dot replacement, so a cover of 25 is
                        ' stored as 25 and 32,5 as 32.5.
                        strConcreteMemberLine = strConcreteMemberLine & "ConcreteCover=" & Chr(34) & cConcreteMember.ConcreteCover.ToString.Replace(",", ".") & Chr(34) & " "

                        ' ShortTermLoad goes through plain ToString. ExposureClass is concatenated
                        ' directly.
                        strConcreteMemberLine = strConcreteMemberLine & "ShortTermLoad=" & Chr(34) & cConcreteMember.ShortTermLoad.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "ExposureClass=" & Chr(34) & cConcreteMember.ExposureClass & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "OtherSupportwidth=" & Chr(34) & clsMember.OtherSupportWidth.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "MemberSupportWidth=" & Chr(34) & clsMember.MemberSupportWidth.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "UseManualMemberwidth=" & Chr(34) & clsMember.UseManualMemberwidth.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "BucklingLenghtZ=" & Chr(34) & clsMember.BucklingLenghtZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "BucklingLenghtY=" & Chr(34) & clsMember.BucklingLenghtY.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "BucklingTypeZ=" & Chr(34) & clsMember.BucklingTypeZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "BucklingTypeY=" & Chr(34) & clsMember.BucklingTypeY.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "EndRelease=" & Chr(34) & clsMember.EndRelease.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "StartRelease=" & Chr(34) & clsMember.StartRelease.ToString & Chr(34) & " "
                        ' Theta is written with plain ToString and no replacement. DryingTime, on
                        ' the line below, does get the comma-to-dot replacement.
                        strConcreteMemberLine = strConcreteMemberLine & "Theta=" & Chr(34) & cConcreteMember.Theta.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DryingTime=" & Chr(34) & cConcreteMember.DryingTime.ToString.Replace(",", ".") & Chr(34) & " "
                        ' CementClass, DryingOutside and ShearWithconcentratedLoad are all written
                        ' with plain ToString.
                        strConcreteMemberLine = strConcreteMemberLine & "CementClass=" & Chr(34) & cConcreteMember.CementClass.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DryingOutside=" & Chr(34) & cConcreteMember.DryingOutside.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "ShearWithconcentratedLoad=" & Chr(34) & cConcreteMember.ShearWithconcentratedLoad.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "ManualBucklingLenghtY=" & Chr(34) & clsMember.ManualBucklingLenghtY.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "ManualBucklingLenghtZ=" & Chr(34) & clsMember.ManualBucklingLenghtZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "UseManualBucklingLenghtY=" & Chr(34) & clsMember.UseManualBucklingLenghtY.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "UseManualBucklingLenghtZ=" & Chr(34) & clsMember.UseManualBucklingLenghtZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitZLocalType=" & Chr(34) & clsMember.DisplacementLimitZLocalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitZGlobalType=" & Chr(34) & clsMember.DisplacementLimitZGlobalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitZLocalValue=" & Chr(34) & clsMember.DisplacementLimitZLocalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitZGlobalValue=" & Chr(34) & clsMember.DisplacementLimitZGlobalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitZLocalDiv=" & Chr(34) & clsMember.DisplacementLimitZLocalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitZGlobalDiv=" & Chr(34) & clsMember.DisplacementLimitZGlobalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitYLocalType=" & Chr(34) & clsMember.DisplacementLimitYLocalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitYGlobalType=" & Chr(34) & clsMember.DisplacementLimitYGlobalType.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitYLocalValue=" & Chr(34) & clsMember.DisplacementLimitYLocalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitYGlobalValue=" & Chr(34) & clsMember.DisplacementLimitYGlobalValue.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitYLocalDiv=" & Chr(34) & clsMember.DisplacementLimitYLocalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DisplacementLimitYGlobalDiv=" & Chr(34) & clsMember.DisplacementLimitYGlobalDiv.ToString.Replace(",", ".") & Chr(34) & " "
                        ' ShearRebarDiameter and ShearRebarDivision are the shear reinforcement
                        ' values, and DoubleShearRebars below is their Boolean companion.
                        strConcreteMemberLine = strConcreteMemberLine & "ShearRebarDiameter=" & Chr(34) & cConcreteMember.ShearRebarDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "ShearRebarDivision=" & Chr(34) & cConcreteMember.ShearRebarDivision.ToString.Replace(",", ".") & Chr(34) & " "
                        ' NumberOfColumnsY and NumberOfColumnsZ pass through Replace, although the
                        ' count-like attributes further down do not.
                        strConcreteMemberLine = strConcreteMemberLine & "NumberOfColumnsY=" & Chr(34) & cConcreteMember.NumberOfColumnsY.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "NumberOfColumnsZ=" & Chr(34) & cConcreteMember.NumberOfColumnsZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "DoubleShearRebars=" & Chr(34) & cConcreteMember.DoubleShearRebars.ToString & Chr(34) & " "
                        ' The layer and quantity attributes for the top, bottom, corner and side
                        ' bars are written with plain ToString. The diameters after them use the
                        ' comma-to-dot replacement.
                        strConcreteMemberLine = strConcreteMemberLine & "TopLayers=" & Chr(34) & cConcreteMember.TopLayers.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "BottomLayers=" & Chr(34) & cConcreteMember.BottomLayers.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "TopCornersQuantity=" & Chr(34) & cConcreteMember.TopCornersQuantity.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "BottomCornersQuantity=" & Chr(34) & cConcreteMember.BottomCornersQuantity.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "TopQuantity=" & Chr(34) & cConcreteMember.TopQuantity.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "BottomQuantity=" & Chr(34) & cConcreteMember.BottomQuantity.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "SideQuantity=" & Chr(34) & cConcreteMember.SideQuantity.ToString & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "SideDiameter=" & Chr(34) & cConcreteMember.SideDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "TopDiameter=" & Chr(34) & cConcreteMember.TopDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "BottomDiameter=" & Chr(34) & cConcreteMember.BottomDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "TopCornerDiameter=" & Chr(34) & cConcreteMember.TopCornerDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "BottomCornerDiameter=" & Chr(34) & cConcreteMember.BottomCornerDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                        ' CircularQuantity and CircularDiameter describe the bars of a circular
                        ' layout and are written with the replacement alongside the rectangular
                        ' bar settings.
                        strConcreteMemberLine = strConcreteMemberLine & "CircularQuantity=" & Chr(34) & cConcreteMember.CircularQuantity.ToString.Replace(",", ".") & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "CircularDiameter=" & Chr(34) & cConcreteMember.CircularDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                        ' Agregate is concatenated raw. AutomaticDistributions is the last
                        ' attribute before the start tag is closed.
                        strConcreteMemberLine = strConcreteMemberLine & "Agregate=" & Chr(34) & cConcreteMember.Agregate & Chr(34) & " "
                        strConcreteMemberLine = strConcreteMemberLine & "AutomaticDistributions=" & Chr(34) & cConcreteMember.AutomaticDistributions.ToString & Chr(34) & " "
                        ' The start tag is closed with a bare angle bracket, and the end tag goes
                        ' on its own line. Each concrete member therefore takes two lines, where
                        ' steel and timber take one.
                        strConcreteMemberLine = strConcreteMemberLine & ">"
                        sw.WriteLine(strConcreteMemberLine)
                        sw.WriteLine("</CONCRETEMEMBER>")

                End Select

            Next
            ' MEMBERS is closed after all three member types. Types not handled by the Select
            ' leave no trace inside it.
            sw.WriteLine("</MEMBERS>")

            ' Save footings
            sw.WriteLine("<COLUMNFOOTINGS>")
            ' Footings are written after supports because each one points to a support through
            ' Support.Id. Support must not be Nothing for any footing in ColumnFootingList.
            For Each cFooting As clsUIColumnFooting In DataModel.ColumnFootingList
                Dim strSupportLine As String = "<COLUMNFOOTING "
                strSupportLine = strSupportLine & "Name=" & Chr(34) & cFooting.Name & Chr(34) & " "
                strSupportLine = strSupportLine & "Support=" & Chr(34) & cFooting.Support.Id & Chr(34) & " "
                strSupportLine = strSupportLine & "Id=" & Chr(34) & cFooting.Id & Chr(34) & " "

                ' Material and RebarMaterial are written by name, so both must be set. Rotation
                ' uses the comma-to-dot replacement.
                strSupportLine = strSupportLine & "Material=" & Chr(34) & cFooting.Material.Name & Chr(34) & " "
                strSupportLine = strSupportLine & "Rotation=" & Chr(34) & cFooting.Rotation.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "RebarMaterial=" & Chr(34) & cFooting.RebarMaterial.Name & Chr(34) & " "
                strSupportLine = strSupportLine & "DuctilityClass=" & Chr(34) & cFooting.DuctilityClass & Chr(34) & " "
                ' The attribute is named SoilType but takes the value of the Soil property,
                ' written raw.
                strSupportLine = strSupportLine & "SoilType=" & Chr(34) & cFooting.Soil & Chr(34) & " "
                strSupportLine = strSupportLine & "ConcreteCover=" & Chr(34) & cFooting.ConcreteCover.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "ShortTermLoad=" & Chr(34) & cFooting.ShortTermLoad.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "ExposureClass=" & Chr(34) & cFooting.ExposureClass & Chr(34) & " "
                ' The footing and pier dimensions and the X and Y position all use the
                ' comma-to-dot replacement, so a width of 1,2 becomes 1.2.
                strSupportLine = strSupportLine & "Height=" & Chr(34) & cFooting.Height.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "Width=" & Chr(34) & cFooting.Width.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "Lenght=" & Chr(34) & cFooting.Lenght.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "Thickness=" & Chr(34) & cFooting.Thickness.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "PierLenght=" & Chr(34) & cFooting.PierLenght.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "PierWidth=" & Chr(34) & cFooting.PierWidth.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "X=" & Chr(34) & cFooting.X.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "Y=" & Chr(34) & cFooting.Y.ToString.Replace(",", ".") & Chr(34) & " "
                ' The soil and ground values (loading, friction angle and friction, fill height,
                ' Cu, Drained, earth density) all pass through Replace.
                strSupportLine = strSupportLine & "GroundLoading=" & Chr(34) & cFooting.GroundLoading.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "FrictionAngle=" & Chr(34) & cFooting.FrictionAngle.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "Friction=" & Chr(34) & cFooting.Friction.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "FillHeight=" & Chr(34) & cFooting.FillHeight.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "Cu=" & Chr(34) & cFooting.Cu.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "Drained=" & Chr(34) & cFooting.Drained.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "EarthDensity=" & Chr(34) & cFooting.EarthDensity.ToString.Replace(",", ".") & Chr(34) & " "
                ' Theta uses plain ToString, as in the concrete member element. AllowedPressure
                ' uses the replacement, and UseAllowedPressure does not.
                strSupportLine = strSupportLine & "Theta=" & Chr(34) & cFooting.Theta.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "AllowedPressure=" & Chr(34) & cFooting.AllowedPressure.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "UseAllowedPressure=" & Chr(34) & cFooting.UseAllowedPressure.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "DryingTime=" & Chr(34) & cFooting.DryingTime.ToString.Replace(",", ".") & Chr(34) & " "
                ' ShortTermLoad is appended a second time here, with the same value already
                ' written a few attributes earlier.
                strSupportLine = strSupportLine & "ShortTermLoad=" & Chr(34) & cFooting.ShortTermLoad.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "Cohesion=" & Chr(34) & cFooting.Cohesion.ToString.Replace(",", ".") & Chr(34) & " "
                ' Slab bar diameters for the X and Y directions, top and bottom, use the
                ' comma-to-dot replacement. The four spacings after them use plain ToString.
                strSupportLine = strSupportLine & "SlabXTopDiameter=" & Chr(34) & cFooting.SlabXTopDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "SlabXBottomDiameter=" & Chr(34) & cFooting.SlabXBottomDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "SlabYTopDiameter=" & Chr(34) & cFooting.SlabYTopDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "SlabYBottomDiameter=" & Chr(34) & cFooting.SlabYBottomDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "SlabXTopSpacing=" & Chr(34) & cFooting.SlabXTopSpacing.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "SlabYTopSpacing=" & Chr(34) & cFooting.SlabYTopSpacing.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "SlabXBottomSpacing=" & Chr(34) & cFooting.SlabXBottomSpacing.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "SlabYBottomSpacing=" & Chr(34) & cFooting.SlabYBottomSpacing.ToString & Chr(34) & " "
                ' PierDiameter and PierShearRebarDiameter use the replacement. PierNx, PierNy and
                ' PierShearRebarSpacing use plain ToString.
                strSupportLine = strSupportLine & "PierDiameter=" & Chr(34) & cFooting.PierDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "PierNx=" & Chr(34) & cFooting.PierNx.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "PierNy=" & Chr(34) & cFooting.PierNy.ToString & Chr(34) & " "
                strSupportLine = strSupportLine & "PierShearRebarDiameter=" & Chr(34) & cFooting.PierShearRebarDiameter.ToString.Replace(",", ".") & Chr(34) & " "
                strSupportLine = strSupportLine & "PierShearRebarSpacing=" & Chr(34) & cFooting.PierShearRebarSpacing.ToString & Chr(34) & " "
                ' As with concrete members, the start tag and the end tag go on separate lines.
                strSupportLine = strSupportLine & ">"
                sw.WriteLine(strSupportLine)
                sw.WriteLine("</COLUMNFOOTING>")
            Next
            sw.WriteLine("</COLUMNFOOTINGS>")

            ' Save Joints
            sw.WriteLine("<JOINTS>")
            ' All joints are visited, but only truss joints are written. Any other joint type
            ' leaves nothing in the JOINTS block.
            For Each cJoint As JalmeTra.clsUIJoint In DataModel.JointList

                ' TypeOf also matches any type derived from clsUITrussJoint. That differs from the
                ' exact-name Select used for members and loads.
                If TypeOf cJoint Is JalmeTra.clsUITrussJoint Then

                    ' The cast matches the TypeOf test just above, so the truss-specific
                    ' properties can be read.
                    Dim cTrussJoint As JalmeTra.clsUITrussJoint = CType(cJoint, JalmeTra.clsUITrussJoint)
                    Dim strTrussJointLine As String = "<TRUSSJOINT "
                    strTrussJointLine = strTrussJointLine & "Name=" & Chr(34) & cTrussJoint.Name & Chr(34) & " "
                    strTrussJointLine = strTrussJointLine & "Id=" & Chr(34) & cTrussJoint.Id & Chr(34) & " "
                    ' Each of the five connected references is written only when it is set. A
                    ' joint holding just Chord and Diagonal1 gets those two attributes, and the
                    ' absence of Diagonal2, Vertical3 and Vertical4 is how empty slots are
                    ' recorded.
                    If Not cTrussJoint.Chord Is Nothing Then strTrussJointLine = strTrussJointLine & "Chord=" & Chr(34) & cTrussJoint.Chord.Id & Chr(34) & " "
                    If Not cTrussJoint.Diagonal1 Is Nothing Then strTrussJointLine = strTrussJointLine & "Diagonal1=" & Chr(34) & cTrussJoint.Diagonal1.Id & Chr(34) & " "
                    If Not cTrussJoint.Diagonal2 Is Nothing Then strTrussJointLine = strTrussJointLine & "Diagonal2=" & Chr(34) & cTrussJoint.Diagonal2.Id & Chr(34) & " "
                    If Not cTrussJoint.Vertical3 Is Nothing Then strTrussJointLine = strTrussJointLine & "Vertical3=" & Chr(34) & cTrussJoint.Vertical3.Id & Chr(34) & " "
                    If Not cTrussJoint.Vertical4 Is Nothing Then strTrussJointLine = strTrussJointLine & "Vertical4=" & Chr(34) & cTrussJoint.Vertical4.Id & Chr(34) & " "
                    ' Gap and Welda are always written and use the comma-to-dot replacement, so a
                    ' gap of 15,5 is stored as 15.5.
                    strTrussJointLine = strTrussJointLine & "Gap=" & Chr(34) & cTrussJoint.Gap.ToString.Replace(",", ".") & Chr(34) & " "
                    strTrussJointLine = strTrussJointLine & "Welda=" & Chr(34) & cTrussJoint.Welda.ToString.Replace(",", ".") & Chr(34) & " "
                    ' The truss joint start tag and end tag go on separate lines, as with concrete
                    ' members and footings.
                    strTrussJointLine = strTrussJointLine & ">"
                    sw.WriteLine(strTrussJointLine)
                    sw.WriteLine("</TRUSSJOINT>")
                End If
            Next
            ' JOINTS is closed even when JointList holds no truss joints, leaving an empty
            ' container.
            sw.WriteLine("</JOINTS>")

            ' Save Loads
            sw.WriteLine("<LOADS>")
            ' Loads come last, because they point to members by Id and to a load case by its Type
            ' value.
            For Each clsLoad As JalmeTra.clsUILoad In DataModel.LoadList

                ' Dispatch uses the exact runtime type name again. Load types without a Case
                ' branch are skipped without any error.
                Select Case clsLoad.GetType.Name

                    ' A point load on a member writes three force and three moment components, all
                    ' with the comma-to-dot replacement.
                    Case "clsUIForceOnMember"
                        Dim cLoad As JalmeTra.clsUIForceOnMember = CType(clsLoad, JalmeTra.clsUIForceOnMember)
                        Dim strLoadLine As String = "<FORCEONMEMBER "
                        strLoadLine = strLoadLine & "Name=" & Chr(34) & cLoad.Name & Chr(34) & " "
                        ' Member is stored as its Id, which matches an Id written in the MEMBERS
                        ' block. Member must not be Nothing.
                        strLoadLine = strLoadLine & "Member=" & Chr(34) & cLoad.Member.Id & Chr(34) & " "
                        strLoadLine = strLoadLine & "FX=" & Chr(34) & cLoad.FX.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "FY=" & Chr(34) & cLoad.FY.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "FZ=" & Chr(34) & cLoad.FZ.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "MX=" & Chr(34) & cLoad.MX.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "MY=" & Chr(34) & cLoad.MY.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "MZ=" & Chr(34) & cLoad.MZ.ToString.Replace(",", ".") & Chr(34) & " "
                        ' CoordinateSystem and PositionFrom are concatenated raw. Position uses
                        ' the replacement, so 2,5 becomes 2.5.
                        strLoadLine = strLoadLine & "CoordinateSystem=" & Chr(34) & cLoad.CoordinateSystem & Chr(34) & " "
                        strLoadLine = strLoadLine & "PositionFrom=" & Chr(34) & cLoad.PositionFrom & Chr(34) & " "
                        strLoadLine = strLoadLine & "Position=" & Chr(34) & cLoad.Position.ToString.Replace(",", ".") & Chr(34) & " "
                        ' The load case is stored by its Type value rather than by an Id, so all
                        ' loads with the same case Type carry the same LoadCase text.
                        strLoadLine = strLoadLine & "LoadCase=" & Chr(34) & cLoad.LoadCase.Type & Chr(34) & " "
                        strLoadLine = strLoadLine & "Id=" & Chr(34) & cLoad.Id & Chr(34) & " "
                        ' The force element is complete on one line, including its end tag.
                        strLoadLine = strLoadLine & "></FORCEONMEMBER>"
                        sw.WriteLine(strLoadLine)

                    ' A distributed load along a member is stored as start and end intensities in
                    ' three directions, plus the span it covers.
                    Case "clsUIContinuousTrapezoidalLoad"
                        ' <CONTINUOUSTRAPEZOIDALLOAD Name="Distributed Load 2" IsProjected="False" 
                        ' FullLenght="True" StartPosition="0" EndPosition="10" PositionFrom="0" 
                        ' CoordinateSystem="1" Id="6" qZStart="-10" qZEnd="-10" Member="2" 
                        ' LoadCase="3" ></CONTINUOUSTRAPEZOIDALLOAD>
                        Dim cLoad As JalmeTra.clsUIContinuousTrapezoidalLoad = CType(clsLoad, JalmeTra.clsUIContinuousTrapezoidalLoad)
                        Dim strLoadLine As String = "<CONTINUOUSTRAPEZOIDALLOAD "
                        strLoadLine = strLoadLine & "Name=" & Chr(34) & cLoad.Name & Chr(34) & " "
                        strLoadLine = strLoadLine & "Member=" & Chr(34) & cLoad.Member.Id & Chr(34) & " "
                        ' Updated with qYStart + qYEnd from version 2.9.5
                        strLoadLine = strLoadLine & "qXStart=" & Chr(34) & cLoad.XDirectionStart.ToString.Replace(",", ".") & Chr(34) & " "
                        ' The Start and End properties in each direction map to the qXStart,
                        ' qYStart, qZStart, qXEnd, qYEnd and qZEnd attributes. All six use the
                        ' comma-to-dot replacement.
                        strLoadLine = strLoadLine & "qYStart=" & Chr(34) & cLoad.YDirectionStart.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "qZStart=" & Chr(34) & cLoad.ZDirectionStart.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "qXEnd=" & Chr(34) & cLoad.XDirectionEnd.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "qYEnd=" & Chr(34) & cLoad.YDirectionEnd.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "qZEnd=" & Chr(34) & cLoad.ZDirectionEnd.ToString.Replace(",", ".") & Chr(34) & " "
                        ' As with the force load, LoadCase records the case Type, not an
                        ' identifier.
                        strLoadLine = strLoadLine & "LoadCase=" & Chr(34) & cLoad.LoadCase.Type & Chr(34) & " "
                        ' StartPosition and EndPosition bound the loaded stretch. FullLenght is
                        ' written as well, so both the span limits and the full-length flag appear
                        ' in every such element.
                        strLoadLine = strLoadLine & "StartPosition=" & Chr(34) & cLoad.StartPosition.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "EndPosition=" & Chr(34) & cLoad.EndPosition.ToString.Replace(",", ".") & Chr(34) & " "
                        strLoadLine = strLoadLine & "PositionFrom=" & Chr(34) & cLoad.PositionFrom & Chr(34) & " "
                        strLoadLine = strLoadLine & "CoordinateSystem=" & Chr(34) & cLoad.CoordinateSystem & Chr(34) & " "
                        ' The attribute is named IsProjected but takes the value of
                        ' IsProjectedLoad. Both it and FullLenght are plain ToString Booleans.
                        strLoadLine = strLoadLine & "IsProjected=" & Chr(34) & cLoad.IsProjectedLoad.ToString & Chr(34) & " "
                        strLoadLine = strLoadLine & "FullLenght=" & Chr(34) & cLoad.FullLenght.ToString & Chr(34) & " "
                        strLoadLine = strLoadLine & "Id=" & Chr(34) & cLoad.Id & Chr(34) & " "
                        strLoadLine = strLoadLine & "></CONTINUOUSTRAPEZOIDALLOAD>"
                        ' The distributed-load element is complete on one line, including its end
                        ' tag.
                        sw.WriteLine(strLoadLine)

                    ' Self-weight loads match a Case but run no statements, so they produce
                    ' nothing in the LOADS block; only the commented sample above shows an
                    ' element.
                    Case "clsUISelfWeight"
                        ' <SELFWEIGHT  Name="" ></SELFWEIGHT>

                End Select

            Next
            ' LOADS is closed after every load has been visited, whether or not any load element
            ' was written.
            sw.WriteLine("</LOADS>")

            ' Closing the root completes the document. sw.Close flushes and releases the file
            ' before End Using, and the disposal that follows has nothing more to do. Filename is
            ' assigned only after the Using block ends, so if any step above throws, Filename
            ' keeps its previous value even though the file on disk has been overwritten.
            sw.WriteLine("</DOCUMENT>")


            'Close the file
            sw.Close()

        End Using

        ' Save current Filename
        Filename = szFileName


    End Sub

#End Region


End Class
