' Converts existing members to another material family and imports DXF LINE entities as new
' members of the model held in DataModel. Conversion builds a steel, concrete or timber member
' that takes over the old member's nodes, rotation and project-tree node. It then repoints each
' continuous trapezoidal load and force-on-member load that referenced the old object, and swaps
' the old member out of DataModel under the same id. DXF import first collects the start and end
' points of the LINE entities and measures their bounding box. It then scales, translates, rounds
' and reorients each pair before turning it into a member whose endpoints reuse existing nodes
' where found. The remaining handlers open the section and material database dialogs and block
' selection in the project explorer tree.
Imports JalmeTra
Imports BrimevioFileIO
Imports ZenneVan
Imports System.IO
Imports System.Globalization

Partial Public Class StaticsUI
    Inherits UserControl

#Region "Conversion of member"

    ''' <summary>
    ''' Chooses the member class from the new section's material type; the section passed in is used
    ''' as is, and the material gets a fixed default grade per family. If the material type is not
    ''' steel, concrete or timber, no branch runs, the model is untouched and the function returns
    ''' Nothing.
    ''' </summary>
    Function ConvertMemberType(Old As clsUIMember, NewMemberSection As clsSection) As clsUIMember

        ' Each family branch returns as soon as it finishes, so at most one conversion happens per
        ' call.
        If NewMemberSection.MaterialType = frmSectionDatabase.MaterialTypes.Steel Then

            Dim NewMember As New clsUISteelMember
            NewMember.Section = NewMemberSection
            ' The tree node is reused rather than recreated, so the project explorer entry stays
            ' where it is; it is pointed at the new object a few lines below via UIObject.
            NewMember.TreeNode = Old.TreeNode
            ' The name is drawn for the new member by GetNextName rather than copied from Old.
            NewMember.Name = GetNextName(NewMember)
            NewMember.Material = New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")
            NewMember.StartNode = Old.StartNode
            NewMember.EndNode = Old.EndNode
            NewMember.RotationAngle = Old.RotationAngle
            Dim oId As Long = Old.Id
            NewMember.TreeNode.UIObject = NewMember

            ' Loads hold a direct reference to their member, so each load whose Member is the very
            ' object Old (ReferenceEquals, not name or id) is redirected; without this the loads
            ' would keep pointing at the member that is removed from the model just below.
            For Each oLoad In DataModel.LoadList
                If TypeOf oLoad Is clsUIContinuousTrapezoidalLoad Then
                    Dim oCTLoad As clsUIContinuousTrapezoidalLoad = oLoad
                    If ReferenceEquals(oCTLoad.Member, Old) Then oCTLoad.Member = NewMember
                End If
                If TypeOf oLoad Is clsUIForceOnMember Then
                    Dim oForce As clsUIForceOnMember = oLoad
                    If ReferenceEquals(oForce.Member, Old) Then oForce.Member = NewMember
                End If
            Next

            ' Old.Id was copied into oId earlier, and the new member is added under that same id,
            ' so the replacement keeps the old member's id.
            DataModel.removeMember(Old.Id)
            DataModel.addMember(oId, NewMember)
            Return NewMember

        End If

        If NewMemberSection.MaterialType = frmSectionDatabase.MaterialTypes.Concrete Then

            Dim NewMember As New clsUIConcreteMember

            NewMember.Section = NewMemberSection
            NewMember.TreeNode = Old.TreeNode
            NewMember.Name = GetNextName(NewMember)
            NewMember.Material = New clsMaterial(clsMaterial.MaterialTypes.Concrete, "C25/30")
            NewMember.UpdateRebarTable()
            NewMember.StartNode = Old.StartNode
            NewMember.EndNode = Old.EndNode
            NewMember.RotationAngle = Old.RotationAngle
            Dim oId As Long = Old.Id
            NewMember.TreeNode.UIObject = NewMember

            NewMember.UpdateRebarTable()

            For Each oLoad In DataModel.LoadList
                If TypeOf oLoad Is clsUIContinuousTrapezoidalLoad Then
                    Dim oCTLoad As clsUIContinuousTrapezoidalLoad = oLoad
                    If ReferenceEquals(oCTLoad.Member, Old) Then oCTLoad.Member = NewMember
                End If
                If TypeOf oLoad Is clsUIForceOnMember Then
                    Dim oForce As clsUIForceOnMember = oLoad
                    If ReferenceEquals(oForce.Member, Old) Then oForce.Member = NewMember
                End If
            Next

            DataModel.removeMember(Old.Id)
            DataModel.addMember(oId, NewMember)
            ' Concrete members also get the fixed A500HW rebar grade, assigned here after the
            ' member has been added to the model.
            NewMember.RebarMaterial = New clsMaterial(clsMaterial.MaterialTypes.Rebar, "A500HW")
            Return NewMember
        End If

        If NewMemberSection.MaterialType = frmSectionDatabase.MaterialTypes.Timber Then

            Dim NewMember As New clsUITimberMember
            NewMember.Section = NewMemberSection
            NewMember.TreeNode = Old.TreeNode
            NewMember.Name = GetNextName(NewMember)
            NewMember.Material = New clsMaterial(clsMaterial.MaterialTypes.Timber, "C24")
            NewMember.StartNode = Old.StartNode
            NewMember.EndNode = Old.EndNode
            NewMember.RotationAngle = Old.RotationAngle
            Dim oId As Long = Old.Id
            NewMember.TreeNode.UIObject = NewMember

            For Each oLoad In DataModel.LoadList
                If TypeOf oLoad Is clsUIContinuousTrapezoidalLoad Then
                    Dim oCTLoad As clsUIContinuousTrapezoidalLoad = oLoad
                    If ReferenceEquals(oCTLoad.Member, Old) Then oCTLoad.Member = NewMember
                End If
                If TypeOf oLoad Is clsUIForceOnMember Then
                    Dim oForce As clsUIForceOnMember = oLoad
                    If ReferenceEquals(oForce.Member, Old) Then oForce.Member = NewMember
                End If
            Next

            DataModel.removeMember(Old.Id)
            DataModel.addMember(oId, NewMember)
            Return NewMember

        End If

    End Function

    ''' <summary>
    ''' Overload driven by a chosen material instead of a section. The new member's section is the
    ''' default one named in that family's section resource file, and the passed material object is
    ''' assigned to the member. Unlike the section overload it returns nothing, and a material type
    ''' outside steel, concrete and timber leaves the model unchanged.
    ''' </summary>
    Sub ConvertMemberType(Old As clsUIMember, NewMemberMaterial As clsMaterial)

        If NewMemberMaterial.MaterialType = clsMaterial.MaterialTypes.Steel Then
            Dim oResPath As String = clsPaths.GetResourcesPath
            Dim oIniSteel As New IniFile(oResPath & "SteelSections.txt")
            ' Group and Name come from the "Default section" entry of the resource file; a missing
            ' key yields an empty string, which is passed on to clsSection unchanged.
            Dim sSectionGroup As String = oIniSteel.GetString("Default section", "Group", "")
            Dim sSectionName As String = oIniSteel.GetString("Default section", "Name", "")
            Dim NewMemberSection As clsSection = New clsSection(frmSectionDatabase.MaterialTypes.Steel, sSectionGroup, sSectionName)
            Dim NewMember As New clsUISteelMember

            NewMember.Section = NewMemberSection
            NewMember.TreeNode = Old.TreeNode
            NewMember.Name = GetNextName(NewMember)
            NewMember.Material = NewMemberMaterial
            NewMember.StartNode = Old.StartNode
            NewMember.EndNode = Old.EndNode
            NewMember.RotationAngle = Old.RotationAngle
            Dim oId As Long = Old.Id
            NewMember.TreeNode.UIObject = NewMember

            For Each oLoad In DataModel.LoadList
                If TypeOf oLoad Is clsUIContinuousTrapezoidalLoad Then
                    Dim oCTLoad As clsUIContinuousTrapezoidalLoad = oLoad
                    If ReferenceEquals(oCTLoad.Member, Old) Then oCTLoad.Member = NewMember
                End If
                If TypeOf oLoad Is clsUIForceOnMember Then
                    Dim oForce As clsUIForceOnMember = oLoad
                    If ReferenceEquals(oForce.Member, Old) Then oForce.Member = NewMember
                End If
            Next

            ' Same swap as in the section overload: loads are already redirected, and the
            ' replacement is registered under the captured id.
            DataModel.removeMember(Old.Id)
            DataModel.addMember(oId, NewMember)
        End If


        'concrete
        If NewMemberMaterial.MaterialType = clsMaterial.MaterialTypes.Concrete Then
            Dim oResPath As String = clsPaths.GetResourcesPath
            Dim oIniConcrete As New IniFile(oResPath & "ConcreteSections.txt")
            Dim sSectionGroup As String = oIniConcrete.GetString("Default section", "Group", "")
            Dim sSectionName As String = oIniConcrete.GetString("Default section", "Name", "")
            Dim NewMemberSection As clsSection = New clsSection(frmSectionDatabase.MaterialTypes.Concrete, sSectionGroup, sSectionName)
            Dim NewMember As New clsUIConcreteMember

            NewMember.Section = NewMemberSection
            NewMember.TreeNode = Old.TreeNode
            NewMember.Name = GetNextName(NewMember)
            NewMember.Material = NewMemberMaterial
            NewMember.StartNode = Old.StartNode
            NewMember.EndNode = Old.EndNode
            NewMember.RotationAngle = Old.RotationAngle
            ' Here the rebar table is updated once, after the section and the nodes have been set.
            NewMember.UpdateRebarTable()
            Dim oId As Long = Old.Id
            NewMember.TreeNode.UIObject = NewMember

            For Each oLoad In DataModel.LoadList
                If TypeOf oLoad Is clsUIContinuousTrapezoidalLoad Then
                    Dim oCTLoad As clsUIContinuousTrapezoidalLoad = oLoad
                    If ReferenceEquals(oCTLoad.Member, Old) Then oCTLoad.Member = NewMember
                End If
                If TypeOf oLoad Is clsUIForceOnMember Then
                    Dim oForce As clsUIForceOnMember = oLoad
                    If ReferenceEquals(oForce.Member, Old) Then oForce.Member = NewMember
                End If
            Next

            DataModel.removeMember(Old.Id)
            DataModel.addMember(oId, NewMember)
            NewMember.RebarMaterial = New clsMaterial(clsMaterial.MaterialTypes.Rebar, "A500HW")
        End If

        'timber
        If NewMemberMaterial.MaterialType = clsMaterial.MaterialTypes.Timber Then
            Dim oResPath As String = clsPaths.GetResourcesPath
            Dim oIniTimber As New IniFile(oResPath & "TimberSections.txt")
            Dim sSectionGroup As String = oIniTimber.GetString("Default section", "Group", "")
            Dim sSectionName As String = oIniTimber.GetString("Default section", "Name", "")
            Dim NewMemberSection As clsSection = New clsSection(frmSectionDatabase.MaterialTypes.Timber, sSectionGroup, sSectionName)
            Dim NewMember As New clsUITimberMember

            NewMember.Section = NewMemberSection
            NewMember.TreeNode = Old.TreeNode
            NewMember.Name = GetNextName(NewMember)
            NewMember.Material = NewMemberMaterial
            NewMember.StartNode = Old.StartNode
            NewMember.EndNode = Old.EndNode
            NewMember.RotationAngle = Old.RotationAngle
            Dim oId As Long = Old.Id
            NewMember.TreeNode.UIObject = NewMember

            For Each oLoad In DataModel.LoadList
                If TypeOf oLoad Is clsUIContinuousTrapezoidalLoad Then
                    Dim oCTLoad As clsUIContinuousTrapezoidalLoad = oLoad
                    If ReferenceEquals(oCTLoad.Member, Old) Then oCTLoad.Member = NewMember
                End If
                If TypeOf oLoad Is clsUIForceOnMember Then
                    Dim oForce As clsUIForceOnMember = oLoad
                    If ReferenceEquals(oForce.Member, Old) Then oForce.Member = NewMember
                End If
            Next

            DataModel.removeMember(Old.Id)
            DataModel.addMember(oId, NewMember)
        End If

    End Sub

#End Region

#Region "Read Dxf"

    ''' <summary>
    ''' Every LINE in the ENTITIES section becomes one member with the given section, material and
    ''' member type. Coordinates are transformed as point * dScaleFactor + translation. For the
    ''' corner options, the translation makes the chosen corner of the scaled bounding box land on
    ''' (dTx, dTy, dTz); for the DXF origin option it simply adds (dTx, dTy, dTz).
    ''' </summary>
    Private Sub ReadDxfLinesToMembers(oFile As StreamReader, oCoordinateScale As Double, oSection As clsSection, oMaterial As clsMaterial, dScaleFactor As Double, dTx As Double, dTy As Double, dTz As Double, Origin As frmImportModel.ImportOriginLocations, MemberType As frmAddMember.MemberTypes, Rounding As frmImportModel.ImportRoundings, GravityDirection As String)
        ' The undo snapshot is taken before anything is read, so a single undo returns to the
        ' model as it was before the whole import.
        SaveUndoModel()

        'read all lines and store start and end points
        Dim oStartPoints As New List(Of clsPoint3D)
        Dim oEndPoints As New List(Of clsPoint3D)

        ' Nothing is imported unless the ENTITIES marker is found.
        If LoopUntilFoundLine(oFile, "ENTITIES", False) Then
            Dim nMax As Integer
            Dim xMax, yMax, zMax As Double
            Dim xMin, yMin, zMin As Double

            Dim nLines As Integer = 0
            Dim sLine As String = ""
            'get member start and end nodes:
            Do
                ' Lines are lowercased and trimmed, so entity names match regardless of case and
                ' padding. In DXF an entity name follows a group code 0; ReadDxfLineEntity
                ' consumes the 0 that ends each LINE, so the next read here lands on the following
                ' entity's name. The loop stops at the end of the section or of the file.
                sLine = oFile.ReadLine.ToLower.Trim
                If sLine = "line" Then
                    nLines += 1
                    ReadDxfLineEntity(oFile, oStartPoints, oEndPoints)
                End If
            Loop Until sLine = "endsec" OrElse oFile.EndOfStream

            ' With no LINE entities nothing further happens: no members, no self-weight update and
            ' no model refresh.
            If oStartPoints.Count > 0 Then

                'get limits of dxf model
                xMax = oStartPoints(nMax).x
                yMax = oStartPoints(nMax).y
                zMax = oStartPoints(nMax).z
                xMin = oStartPoints(nMax).x
                yMin = oStartPoints(nMax).y
                zMin = oStartPoints(nMax).z
                nMax = 0

                ' Do...Loop Until runs at least once, which is why the Count > 0 check above is
                ' needed.
                Do
                    If oStartPoints(nMax).x > xMax Then xMax = oStartPoints(nMax).x
                    If oStartPoints(nMax).y > yMax Then yMax = oStartPoints(nMax).y
                    If oStartPoints(nMax).z > zMax Then zMax = oStartPoints(nMax).z

                    If oStartPoints(nMax).x < xMin Then xMin = oStartPoints(nMax).x
                    If oStartPoints(nMax).y < yMin Then yMin = oStartPoints(nMax).y
                    If oStartPoints(nMax).z < zMin Then zMin = oStartPoints(nMax).z

                    If oEndPoints(nMax).x > xMax Then xMax = oEndPoints(nMax).x
                    If oEndPoints(nMax).y > yMax Then yMax = oEndPoints(nMax).y
                    If oEndPoints(nMax).z > zMax Then zMax = oEndPoints(nMax).z

                    If oEndPoints(nMax).x < xMin Then xMin = oEndPoints(nMax).x
                    If oEndPoints(nMax).y < yMin Then yMin = oEndPoints(nMax).y
                    If oEndPoints(nMax).z < zMin Then zMin = oEndPoints(nMax).z
                    nMax += 1
                Loop Until nMax >= oStartPoints.Count

                'translate distances
                Dim dX As Double
                Dim dY As Double
                Dim dZ As Double

                'Origin translation
                Select Case Origin
                    Case frmImportModel.ImportOriginLocations.DXFOrigin
                        dX = dTx
                        dY = dTy
                        dZ = dTz
                    Case frmImportModel.ImportOriginLocations.CornerPxPyPz
                        dX = dTx - (xMax * dScaleFactor)
                        dY = dTy - (yMax * dScaleFactor)
                        dZ = dTz - (zMax * dScaleFactor)
                    Case frmImportModel.ImportOriginLocations.CornerNxPyPz
                        dX = dTx - (xMin * dScaleFactor)
                        dY = dTy - (yMax * dScaleFactor)
                        dZ = dTz - (zMax * dScaleFactor)
                    Case frmImportModel.ImportOriginLocations.CornerNxNyPz
                        dX = dTx - (xMin * dScaleFactor)
                        dY = dTy - (yMin * dScaleFactor)
                        dZ = dTz - (zMax * dScaleFactor)
                    Case frmImportModel.ImportOriginLocations.CornerPxNyPz
                        dX = dTx - (xMax * dScaleFactor)
                        dY = dTy - (yMin * dScaleFactor)
                        dZ = dTz - (zMax * dScaleFactor)
                    Case frmImportModel.ImportOriginLocations.CornerPxPyNz
                        dX = dTx - (xMax * dScaleFactor)
                        dY = dTy - (yMax * dScaleFactor)
                        dZ = dTz - (zMin * dScaleFactor)
                    Case frmImportModel.ImportOriginLocations.CornerNxPyNz
                        dX = dTx - (xMin * dScaleFactor)
                        dY = dTy - (yMax * dScaleFactor)
                        dZ = dTz - (zMin * dScaleFactor)
                    Case frmImportModel.ImportOriginLocations.CornerNxNyNz
                        dX = dTx - (xMin * dScaleFactor)
                        dY = dTy - (yMin * dScaleFactor)
                        dZ = dTz - (zMin * dScaleFactor)
                    Case frmImportModel.ImportOriginLocations.CornerPxNyNz
                        dX = dTx - (xMax * dScaleFactor)
                        dY = dTy - (yMin * dScaleFactor)
                        dZ = dTz - (zMin * dScaleFactor)
                End Select

                'decimals of rounding
                Dim nRound As Integer = 2
                Select Case Rounding
                    Case frmImportModel.ImportRoundings.None
                        nRound = 15
                    Case frmImportModel.ImportRoundings.TenthMillimeter
                        nRound = 4
                    Case frmImportModel.ImportRoundings.Millimeter
                        nRound = 3
                    Case frmImportModel.ImportRoundings.Centimeter
                        nRound = 2
                    Case frmImportModel.ImportRoundings.Desimeter
                        nRound = 1
                    Case frmImportModel.ImportRoundings.Meter
                        nRound = 0
                End Select

                Dim nEntity As Integer = 0
                Do
                    ' Scaling, translation and rounding overwrite the stored point objects in
                    ' place, before any axis swap, so the origin translation works on the DXF
                    ' axes.
                    Select Case Rounding
                        Case frmImportModel.ImportRoundings.None
                            'do not round
                            oStartPoints(nEntity).x = oStartPoints(nEntity).x * dScaleFactor + dX
                            oStartPoints(nEntity).y = oStartPoints(nEntity).y * dScaleFactor + dY
                            oStartPoints(nEntity).z = oStartPoints(nEntity).z * dScaleFactor + dZ

                            oEndPoints(nEntity).x = oEndPoints(nEntity).x * dScaleFactor + dX
                            oEndPoints(nEntity).y = oEndPoints(nEntity).y * dScaleFactor + dY
                            oEndPoints(nEntity).z = oEndPoints(nEntity).z * dScaleFactor + dZ
                        Case Else
                            'round to selected decimals
                            oStartPoints(nEntity).x = Math.Round(oStartPoints(nEntity).x * dScaleFactor + dX, nRound)
                            oStartPoints(nEntity).y = Math.Round(oStartPoints(nEntity).y * dScaleFactor + dY, nRound)
                            oStartPoints(nEntity).z = Math.Round(oStartPoints(nEntity).z * dScaleFactor + dZ, nRound)

                            oEndPoints(nEntity).x = Math.Round(oEndPoints(nEntity).x * dScaleFactor + dX, nRound)
                            oEndPoints(nEntity).y = Math.Round(oEndPoints(nEntity).y * dScaleFactor + dY, nRound)
                            oEndPoints(nEntity).z = Math.Round(oEndPoints(nEntity).z * dScaleFactor + dZ, nRound)
                    End Select

                    'change gravity direction if necessary
                    Dim ctXYZ As Double
                    ' Axis swaps happen after rounding; any value other than "X", "Y" or "Z"
                    ' leaves the axes as they are. Example with "Y": a point (1, 4, 2) becomes (1,
                    ' 2, 4), putting the old y value on z.
                    Select Case GravityDirection
                        Case "Z"
                            'no gravity direction change
                        Case "Y"
                            'y is gravity axis
                            'change gravity direction to Z
                            'old: x = thickness, y = height, z = length
                            'new: x = thickness, y = length, z = height
                            ctXYZ = oStartPoints(nEntity).y
                            oStartPoints(nEntity).y = oStartPoints(nEntity).z
                            oStartPoints(nEntity).z = ctXYZ
                            ctXYZ = oEndPoints(nEntity).y
                            oEndPoints(nEntity).y = oEndPoints(nEntity).z
                            oEndPoints(nEntity).z = ctXYZ
                        Case "X"
                            'x is gravity axis
                            'change gravity direction to Z
                            'old: x = height, y = thickness, z = length
                            'new: x = thickness, y = length, z = height
                            ctXYZ = oStartPoints(nEntity).x
                            ' With gravity "X", x and z are exchanged: (3, 1, 2) becomes (2, 1,
                            ' 3).
                            oStartPoints(nEntity).x = oStartPoints(nEntity).z
                            oStartPoints(nEntity).z = ctXYZ
                            ctXYZ = oEndPoints(nEntity).x
                            oEndPoints(nEntity).x = oEndPoints(nEntity).z
                            oEndPoints(nEntity).z = ctXYZ
                    End Select

                    ' Zero-length lines are dropped inside CreateMemberFromDxf, so the member
                    ' count can be lower than the LINE count.
                    CreateMemberFromDxf(oStartPoints(nEntity), oEndPoints(nEntity), oSection, oMaterial, MemberType)
                    nEntity += 1
                Loop Until nEntity >= oStartPoints.Count

                ' Self weights and the model are updated once after all members are added, not per
                ' member.
                UpdateSelfWeights()
                UpdateModel(False)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads DXF group-code/value line pairs for one LINE entity until a code 0 marks the next
    ''' entity. Start coordinates come from codes 10, 20 and 30 and end coordinates from 11, 21 and
    ''' 31; other codes are read and ignored. Coordinates missing from the file stay 0. One start
    ''' point and one end point are appended per call, keeping both lists aligned.
    ''' </summary>
    Private Sub ReadDxfLineEntity(oFile As StreamReader, StartPoints As List(Of clsPoint3D), EndPoints As List(Of clsPoint3D))
        Dim sLine As String = ""
        Dim sValue As String = ""

        Dim oStartPoint As New clsPoint3D(0, 0, 0)
        Dim oEndPoint As New clsPoint3D(0, 0, 0)

        Do
            'get group code before value
            sLine = oFile.ReadLine.ToLower.Trim
            'get value
            If sLine <> "0" Then
                sValue = oFile.ReadLine.ToLower.Trim
            End If

            Select Case sLine

                Case "10"
                    'start point x
                    oStartPoint.x = Double.Parse(sValue, CultureInfo.InvariantCulture)
                Case "20"
                    'start point y
                    oStartPoint.y = Double.Parse(sValue, CultureInfo.InvariantCulture)
                Case "30"
                    'start point z
                    oStartPoint.z = Double.Parse(sValue, CultureInfo.InvariantCulture)

                Case "11"
                    'end point x
                    oEndPoint.x = Double.Parse(sValue, CultureInfo.InvariantCulture)
                Case "21"
                    'end y
                    oEndPoint.y = Double.Parse(sValue, CultureInfo.InvariantCulture)
                Case "31"
                    'end z
                    oEndPoint.z = Double.Parse(sValue, CultureInfo.InvariantCulture)
            End Select

        Loop Until sLine = "0" Or oFile.EndOfStream

        StartPoints.Add(oStartPoint)
        EndPoints.Add(oEndPoint)

    End Sub

    ''' <summary>
    ''' Builds one member of the requested family between two points. It reuses a node that
    ''' GetNodeWithPoint finds at a point and creates one otherwise, so lines meeting at a shared
    ''' endpoint are connected through one node.
    ''' </summary>
    Private Sub CreateMemberFromDxf(oStartPoint As clsPoint3D, oEndPoint As clsPoint3D, oSection As clsSection, oMaterial As clsMaterial, MemberType As frmAddMember.MemberTypes)

        'skip identical start and end points
        If Not (Math.Abs(oStartPoint.x - oEndPoint.x) <= DesignCode.GeometryTolerance And Math.Abs(oStartPoint.y - oEndPoint.y) <= DesignCode.GeometryTolerance And Math.Abs(oStartPoint.z - oEndPoint.z) <= DesignCode.GeometryTolerance) Then

            Dim oStartNode As clsUINode = GetNodeWithPoint(oStartPoint)
            If oStartNode Is Nothing Then
                oStartNode = CreateNode(oStartPoint)
            End If

            Dim oEndNode As clsUINode = GetNodeWithPoint(oEndPoint)
            If oEndNode Is Nothing Then
                oEndNode = CreateNode(oEndPoint)
            End If

            'Project explorer steel member node
            Dim TreeNodeMembers As TreeNode = TreeView_ProjectExplorer.Nodes(memberNode)

            ' A fresh tree node is made for each member and linked both ways, through the member's
            ' TreeNode and the node's UIObject; every family uses the same icon key.
            Dim newMember As New clsUITreeNodeMember
            ' Member types other than steel, timber and concrete add no member.
            Select Case MemberType
                Case frmAddMember.MemberTypes.Steel

                    Dim STMember As New clsUISteelMember
                    STMember.TreeNode = newMember
                    STMember.Name = GetNextName(STMember)
                    STMember.Material = oMaterial
                    STMember.Section = oSection
                    STMember.StartNode = oStartNode
                    STMember.EndNode = oEndNode
                    newMember.Text = STMember.Name
                    newMember.UIObject = STMember
                    newMember.ImageKey = "Members_24.png"
                    newMember.SelectedImageKey = "Members_24.png"
                    DataModel.addMember(STMember)

                Case frmAddMember.MemberTypes.Timber

                    Dim timberMember As New clsUITimberMember
                    timberMember.TreeNode = newMember
                    timberMember.Name = GetNextName(timberMember)
                    timberMember.Material = oMaterial
                    timberMember.Section = oSection
                    timberMember.StartNode = oStartNode
                    timberMember.EndNode = oEndNode
                    newMember.Text = timberMember.Name
                    newMember.UIObject = timberMember
                    newMember.ImageKey = "Members_24.png"
                    newMember.SelectedImageKey = "Members_24.png"
                    DataModel.addMember(timberMember)

                Case frmAddMember.MemberTypes.Concrete

                    Dim ConcreteMember As New clsUIConcreteMember
                    ConcreteMember.TreeNode = newMember
                    ConcreteMember.Name = GetNextName(ConcreteMember)
                    ConcreteMember.StartNode = oStartNode
                    ConcreteMember.EndNode = oEndNode
                    ConcreteMember.Section = oSection
                    ConcreteMember.Material = oMaterial
                    ' Concrete members also get the fixed A500HW rebar grade, set before
                    ' UpdateRebarTable is called.
                    ConcreteMember.RebarMaterial = New clsMaterial(clsMaterial.MaterialTypes.Rebar, "A500HW")
                    ConcreteMember.UpdateRebarTable()
                    newMember.Text = ConcreteMember.Name
                    newMember.UIObject = ConcreteMember
                    newMember.ImageKey = "Members_24.png"
                    newMember.SelectedImageKey = "Members_24.png"

                    Dim dMemberLength As New clsVector3D(oEndNode.x - oStartNode.x, oEndNode.y - oStartNode.y, 0, False)

                    Dim oLineStart As New clsPoint3D
                    Dim oLineEnd As New clsPoint3D

                    oLineStart.x = oStartNode.x
                    oLineStart.y = oStartNode.y
                    oLineStart.z = oStartNode.z
                    oLineEnd.x = oEndNode.x
                    oLineEnd.y = oEndNode.y
                    oLineEnd.z = oEndNode.z

                    DataModel.addMember(ConcreteMember)

            End Select

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Opens the section database dialog modally, handing it the current language object.
    ''' </summary>
    Private Sub SectionDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim frmSectionDB As New frmSectionDatabase
        frmSectionDB.oLanguage = oLanguage
        frmSectionDB.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the material database dialog modally, handing it the current language object.
    ''' </summary>
    Private Sub MaterialDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim fMaterialDataBase As New frmMaterialDataBase
        fMaterialDataBase.oLanguage = oLanguage
        fMaterialDataBase.ShowDialog()
    End Sub

    ''' <summary>
    ''' Cancels every selection attempt, so clicking a node in the project explorer never changes
    ''' the tree's selected node.
    ''' </summary>
    Private Sub TreeView_ProjectExplorer_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView_ProjectExplorer.BeforeSelect
        e.Cancel = True
    End Sub

End Class
