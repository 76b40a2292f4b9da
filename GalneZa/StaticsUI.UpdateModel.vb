' Rebuilds the analysis model in oModel from the editor's DataModel and then refreshes every view
' that shows it, first moving onto the UI thread when needed. Nodes are cloned into a dictionary
' keyed by Id. Each member pass then collects the cloned nodes lying on that member, binds its
' point and distributed loads to existing or new hidden nodes, and builds a steel, timber or
' concrete beam with its calculation points. Supports, footings and model load elements follow in
' that order: footings find their support by name, and load elements reuse the nodes and clamped
' positions that the member pass wrote back onto the UI loads. The drawing, tree, truss-joint form
' and open property panel are refreshed last.
Option Strict On
Option Explicit On

Imports ZenneVan.clsMath
Imports ZenneVan.clsMatrixTools
Imports ZenneVan
Imports JalmeTra
Imports JalmeTra.clsModelMaker

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

#Region "Methods"
    ''' <summary>
    ''' Works only by replacing oModel's elements and by writing node bindings, positions and
    ''' derived lists back onto DataModel's members and loads. saveModel defaults to False, so
    ''' ordinary refreshes leave the undo history untouched.
    ''' </summary>
    Public Sub UpdateModel(Optional ByVal saveModel As Boolean = False)
        ' When either control needs marshalling, the call is re-posted through Me.Invoke with the
        ' same saveModel value. The Else branch therefore always runs on the UI thread, and the
        ' caller waits until it finishes. Or does not short-circuit, so both checks run.
        If TreeView_ProjectExplorer.InvokeRequired Or oGDIView.InvokeRequired Then
            Dim oDelegate As UpdateModelDelegate = AddressOf UpdateModel
            Me.Invoke(oDelegate, saveModel)
        Else
            ' The snapshot is taken before oModel is cleared, so undoing returns to the state as
            ' it was before this rebuild.
            If saveModel Then SaveUndoModel()
            ' Results computed from the previous model no longer describe the one about to be
            ' built, so they are marked unavailable first.
            SetResultsAvailability(False)
            ' Every model element is rebuilt on each call. The two maxima are zeroed here and grow
            ' again through SetLargestPointForceValue and SetLargestContinuousLoadValue as the
            ' load elements are created near the end.
            oModel.Elements.Clear()
            oModel.MaxPointForceValue = 0
            oModel.MaxContinuousLoadValue = 0
            ' Maps each UI node Id to its fresh model node. Members and supports look up this map,
            ' so a node Id missing from NodeList raises KeyNotFoundException there. Two UI nodes
            ' sharing an Id make Add throw.
            Dim ClonedModelNodeList As New Dictionary(Of Int64, clsNode)
            For Each UINode As clsUINode In DataModel.NodeList
                Dim oNode As New clsNode
                oNode.x = UINode.x
                oNode.y = UINode.y
                oNode.z = UINode.z
                oNode.Name = UINode.Name
                oNode.Id = UINode.Id
                oModel.AddElement(oNode)
                ClonedModelNodeList.Add(oNode.Id, oNode)
            Next
            For Each UIMember As clsUIMember In DataModel.MemberList
                ' These three lists are derived data rebuilt from scratch for each member.
                ' Clearing them keeps entries from an earlier call from piling up or pointing at
                ' nodes of the old model.
                UIMember.IntermediateNodes.Clear()
                UIMember.ForceOnMembers.Clear()
                UIMember.ContinuousLoadsOnMembers.Clear()

                ' The cloned nodes are used, so the beam built below connects to the same node
                ' objects that supports and loads receive.
                Dim StartNode As clsNode = ClonedModelNodeList(UIMember.StartNode.Id)
                Dim EndNode As clsNode = ClonedModelNodeList(UIMember.EndNode.Id)
                Dim StartNodePoint As clsPoint3D = ClonedModelNodeList(UIMember.StartNode.Id).Location
                Dim EndNodePoint As clsPoint3D = ClonedModelNodeList(UIMember.EndNode.Id).Location
                ' Direction from start to end. Its length is read before normalizing, so distance
                ' holds the member length and normal becomes the unit direction that GetLoadPoint
                ' steps along.
                Dim normal As New clsVector3D(StartNodePoint, EndNodePoint, False)
                Dim distance As Double = normal.Length
                normal.Normalize()
                ' Every cloned node is tested against this member's segment, the member's own end
                ' nodes included.
                For Each node As KeyValuePair(Of Int64, clsNode) In ClonedModelNodeList
                    Dim oNode As clsNode = node.Value
                    ' The result is treated as the node's distance from the start node. Only a
                    ' positive value records the node, keyed by that distance; zero or negative
                    ' results add nothing.
                    Dim DistanceFromNodeToStartNode As Double = IsPointOnLine(ClonedModelNodeList(UIMember.StartNode.Id).Location, ClonedModelNodeList(UIMember.EndNode.Id).Location, oNode.Location)
                    If DistanceFromNodeToStartNode > 0 Then
                        UIMember.IntermediateNodes.Add(DistanceFromNodeToStartNode, oNode)
                    End If
                Next

                ' First load pass: it only binds loads on this member to nodes and adjusts their
                ' positions on the UI objects. The model load elements themselves are built in the
                ' second pass after supports and footings.
                For Each load As clsUILoad In DataModel.LoadList
                    If TypeOf load Is clsUIForceOnMember Then
                        Dim UIloadForceOnMember As clsUIForceOnMember = CType(load, clsUIForceOnMember)
                        If Object.ReferenceEquals(UIloadForceOnMember.Member, UIMember) Then
                            ' Computed before any snapping, but used only when a new hidden node
                            ' has to be created below.
                            Dim LoadPoint As clsPoint3D = GetLoadPoint(StartNodePoint, EndNodePoint, normal, UIloadForceOnMember.Position, UIloadForceOnMember.PositionFrom)
                            ' Positions within GeometryTolerance of either end snap to an end
                            ' node, and which end depends on PositionFrom. With a tolerance of
                            ' 0.001 on a 4-long member, Position 3.9995 measured from Start is
                            ' rewritten to 4 and bound to EndNode. The same value measured from
                            ' End binds StartNode and keeps its Position as entered.
                            If UIloadForceOnMember.Position < DesignCode.GeometryTolerance Then
                                If UIloadForceOnMember.PositionFrom = clsMember.MemberEnds.Start Then
                                    UIloadForceOnMember.Position = 0
                                    UIloadForceOnMember.Node = StartNode
                                Else
                                    UIloadForceOnMember.Node = EndNode
                                End If
                            ElseIf UIloadForceOnMember.Position > distance - DesignCode.GeometryTolerance Then
                                If UIloadForceOnMember.PositionFrom = clsMember.MemberEnds.Start Then
                                    UIloadForceOnMember.Position = distance
                                    UIloadForceOnMember.Node = EndNode
                                Else
                                    UIloadForceOnMember.Node = StartNode
                                End If
                            Else
                                ' Interior position. If GetNodeCloseToDistance finds an
                                ' intermediate node near this spot, that node is reused, so loads
                                ' at the same place share one node instead of adding another.
                                Dim nodeNearBy As clsNode = GetNodeCloseToDistance(UIMember.IntermediateNodes, UIloadForceOnMember.Position, UIloadForceOnMember.PositionFrom, distance)
                                If nodeNearBy Is Nothing Then
                                    Dim iNode As New clsNode
                                    iNode.x = LoadPoint.x
                                    iNode.y = LoadPoint.y
                                    iNode.z = LoadPoint.z
                                    ' A GUID name keeps each hidden node distinct among the model
                                    ' elements. The node is not drawn; it exists only to mark the
                                    ' load point on the member.
                                    iNode.Name = System.Guid.NewGuid.ToString
                                    iNode.Visible = False
                                    UIloadForceOnMember.Node = iNode
                                    oModel.AddElement(iNode)
                                    ' IntermediateNodes is keyed by distance from the member's
                                    ' start node whatever PositionFrom says. On a 6-long member,
                                    ' Position 1.5 measured from End gives the key 6 - 1.5 = 4.5.
                                    Dim DistanceToEndnode As Double
                                    If UIloadForceOnMember.PositionFrom = clsMember.MemberEnds.Start Then
                                        DistanceToEndnode = UIloadForceOnMember.Position
                                    Else
                                        DistanceToEndnode = distance - UIloadForceOnMember.Position
                                    End If
                                    ' Registering the new node on the member lets later loads on
                                    ' this member find it through GetNodeCloseToDistance. It also
                                    ' raises the count that decides below whether SplitMember
                                    ' runs.
                                    UIMember.IntermediateNodes.Add(DistanceToEndnode, iNode)
                                Else
                                    UIloadForceOnMember.Node = nodeNearBy
                                End If
                            End If
                            ' Each load is listed on the member once, even if the same UI load is
                            ' met again.
                            If UIMember.ForceOnMembers.Contains(UIloadForceOnMember) = False Then UIMember.ForceOnMembers.Add(UIloadForceOnMember)
                        End If
                    End If
                    ' This is a separate test rather than an Else of the one above, so a load of
                    ' both types would go through both blocks.
                    If TypeOf load Is clsUIContinuousLoad Then
                        Dim UIContinuousLoad As clsUIContinuousLoad = CType(load, clsUIContinuousLoad)
                        If Object.ReferenceEquals(UIContinuousLoad.Member, UIMember) Then

                            ' Self-weight and full-length loads always span the whole member,
                            ' overriding whatever positions they held.
                            If TypeOf UIContinuousLoad Is clsUISelfWeight Or UIContinuousLoad.FullLenght Then
                                UIContinuousLoad.StartPosition = 0
                                UIContinuousLoad.EndPosition = distance
                            End If
                            ' Both positions at zero are treated as unset and widened to the full
                            ' member. For example, 0 to 0 on a 5-long member becomes 0 to 5.
                            If UIContinuousLoad.EndPosition = 0 AndAlso
                                UIContinuousLoad.StartPosition = 0 Then
                                UIContinuousLoad.EndPosition = distance
                            End If
                            ' Positions past the member end are clamped to its length; for
                            ' example, EndPosition 7 on a 5-long member becomes 5. The clamped
                            ' values stay on the UI load and are later copied into the model load.
                            If UIContinuousLoad.StartPosition > distance Then
                                UIContinuousLoad.StartPosition = distance
                            End If
                            If UIContinuousLoad.EndPosition > distance Then
                                UIContinuousLoad.EndPosition = distance
                            End If


                            ' Start and end are each snapped, reused or given a hidden node, the
                            ' same way as point loads.
                            ' Positions are measured from FromNode; the member's other end is OtherNode.
                            Dim FromNode As clsNode = StartNode
                            Dim OtherNode As clsNode = EndNode
                            If UIContinuousLoad.PositionFrom <> clsMember.MemberEnds.Start Then
                                FromNode = EndNode
                                OtherNode = StartNode
                            End If
                            ' Computed from the already clamped StartPosition; used only if a
                            ' hidden node is created for the start.
                            Dim startLoadPoint As clsPoint3D =
                                GetLoadPoint(StartNodePoint, EndNodePoint, normal, UIContinuousLoad.StartPosition, UIContinuousLoad.PositionFrom)

                            ' Unlike point loads, snapped positions are never rewritten here; only
                            ' StartNode changes. With a tolerance of 0.001 on a 4-long member,
                            ' StartPosition 0.0004 binds FromNode and 3.9995 binds OtherNode.
                            If UIContinuousLoad.StartPosition < DesignCode.GeometryTolerance Then
                                UIContinuousLoad.StartNode = FromNode

                            ElseIf UIContinuousLoad.StartPosition > distance - DesignCode.GeometryTolerance Then
                                UIContinuousLoad.StartNode = OtherNode

                            Else
                                ' The search also covers hidden nodes added earlier in this pass
                                ' for other loads on the member, since they go into the same
                                ' collection.
                                Dim nodeNearBy As clsNode = GetNodeCloseToDistance(
                                    UIMember.IntermediateNodes,
                                    UIContinuousLoad.StartPosition,
                                    UIContinuousLoad.PositionFrom,
                                    distance)

                                If nodeNearBy Is Nothing Then
                                    Dim iNode As New clsNode
                                    iNode.x = startLoadPoint.x
                                    iNode.y = startLoadPoint.y
                                    iNode.z = startLoadPoint.z
                                    iNode.Name = System.Guid.NewGuid.ToString
                                    iNode.Visible = False
                                    UIContinuousLoad.StartNode = iNode
                                    oModel.AddElement(iNode)

                                    ' Key measured from the member's start, as for point loads. On
                                    ' a 6-long member, StartPosition 2 measured from End gives the
                                    ' key 4.
                                    Dim DistanceToStartNode As Double
                                    If UIContinuousLoad.PositionFrom = clsMember.MemberEnds.Start Then
                                        DistanceToStartNode = UIContinuousLoad.StartPosition
                                    Else
                                        DistanceToStartNode = distance - UIContinuousLoad.StartPosition
                                    End If
                                    UIMember.IntermediateNodes.Add(DistanceToStartNode, iNode)

                                Else
                                    UIContinuousLoad.StartNode = nodeNearBy
                                End If
                            End If

                            ' The end goes through the same three cases as the start. Because it
                            ' is resolved afterwards, a hidden node just made for the start is
                            ' already in IntermediateNodes when the end is searched.
                            Dim EndLoadPoint As clsPoint3D =
                                GetLoadPoint(StartNodePoint, EndNodePoint, normal, UIContinuousLoad.EndPosition, UIContinuousLoad.PositionFrom)

                            If UIContinuousLoad.EndPosition < DesignCode.GeometryTolerance Then
                                UIContinuousLoad.EndNode = FromNode

                            ElseIf UIContinuousLoad.EndPosition > distance - DesignCode.GeometryTolerance Then
                                UIContinuousLoad.EndNode = OtherNode

                            Else
                                Dim nodeNearBy As clsNode = GetNodeCloseToDistance(
                                    UIMember.IntermediateNodes,
                                    UIContinuousLoad.EndPosition,
                                    UIContinuousLoad.PositionFrom,
                                    distance)

                                If nodeNearBy Is Nothing Then
                                    Dim iNode As New clsNode
                                    iNode.x = EndLoadPoint.x
                                    iNode.y = EndLoadPoint.y
                                    iNode.z = EndLoadPoint.z
                                    iNode.Name = System.Guid.NewGuid.ToString
                                    iNode.Visible = False
                                    UIContinuousLoad.EndNode = iNode
                                    oModel.AddElement(iNode)

                                    ' Key for the end's hidden node, again measured from the
                                    ' member's start: EndPosition 5 measured from End on a 6-long
                                    ' member gives 1.
                                    Dim DistanceToStartNode As Double
                                    If UIContinuousLoad.PositionFrom = clsMember.MemberEnds.Start Then
                                        DistanceToStartNode = UIContinuousLoad.EndPosition
                                    Else
                                        DistanceToStartNode = distance - UIContinuousLoad.EndPosition
                                    End If
                                    UIMember.IntermediateNodes.Add(DistanceToStartNode, iNode)

                                Else
                                    UIContinuousLoad.EndNode = nodeNearBy
                                End If
                            End If

                            ' Each continuous load is listed on the member once, as with point
                            ' loads.
                            If UIMember.ContinuousLoadsOnMembers.Contains(UIContinuousLoad) = False Then UIMember.ContinuousLoadsOnMembers.Add(UIContinuousLoad)
                        End If
                    End If
                Next

                ' oBeam is set by whichever of the three type branches matches. The space-base and
                ' calculation-point code after them reads it.
                Dim oBeam As clsBeam = Nothing
                If TypeOf UIMember Is clsUISteelMember Then
                    Dim SteelMember As New clsBeamSteel
                    oBeam = SteelMember
                    Dim UISteelMember As clsUISteelMember = CType(UIMember, clsUISteelMember)

                    SteelMember.Section = UISteelMember.Section
                    SteelMember.Section.FillEnds = False
                    SteelMember.StartNode = StartNode
                    SteelMember.EndNode = EndNode
                    SteelMember.DrawXaxisLine = True
                    SteelMember.Name = UISteelMember.Name
                    SteelMember.Id = UISteelMember.Id

                    ' UI angles are in degrees and the model uses radians, so 90 becomes about
                    ' 1.5708.
                    SteelMember.RotationAngle = clsMath.DegreesToRadians(UIMember.RotationAngle)
                    ' Each end's release settings are parsed from the UI member's string form by
                    ' GetReleasesWithString and wrapped in a new clsRelease.
                    SteelMember.StartRelease = New clsRelease(GetReleasesWithString(UIMember.StartRelease))
                    SteelMember.EndRelease = New clsRelease(GetReleasesWithString(UIMember.EndRelease))
                    SteelMember.EndRelease.GetRelease(0)

                    ' The beam receives the intermediate nodes found in the load pass. Their count
                    ' decides below whether the beam is passed to SplitMember.
                    SteelMember.IntermediateNodes = UIMember.IntermediateNodes
                    SteelMember.Material = UISteelMember.Material
                    ' A member whose two end points coincide is configured but not added to
                    ' oModel. It is still held in oBeam, so the calculation-point code after the
                    ' branches runs for it too.
                    If clsMath.Distance(SteelMember.StartPoint, SteelMember.EndPoint) > 0 Then
                        oModel.AddElement(SteelMember)
                    End If


                    ' From here on, design settings are copied one to one. A setting added to the
                    ' UI member type needs its own line here, or the model beam keeps whatever
                    ' value it was created with.
                    SteelMember.BucklingLenghtY = UISteelMember.BucklingLenghtY
                    SteelMember.BucklingLenghtz = UISteelMember.BucklingLenghtZ
                    SteelMember.BucklingTypeY = UISteelMember.BucklingTypeY
                    SteelMember.BucklingTypeZ = UISteelMember.BucklingTypeZ


                    SteelMember.LTBucklingTypeUpper = UISteelMember.LTBucklingTypeUpper
                    SteelMember.LTBucklingTypeLower = UISteelMember.LTBucklingTypeLower
                    SteelMember.LTBucklingLenghtUpper = UISteelMember.LTBucklingLenghtUpper
                    SteelMember.LTBucklingLenghtLower = UISteelMember.LTBucklingLenghtLower

                    SteelMember.ManualBucklingLenghtY = UISteelMember.ManualBucklingLenghtY
                    SteelMember.ManualBucklingLenghtZ = UISteelMember.ManualBucklingLenghtZ
                    SteelMember.UseManualBucklingLenghtY = UISteelMember.UseManualBucklingLenghtY
                    SteelMember.UseManualBucklingLenghtZ = UISteelMember.UseManualBucklingLenghtZ

                    SteelMember.UseManualLTBUpper = UISteelMember.UseManualLTBUpper
                    SteelMember.UseManualLTBLower = UISteelMember.UseManualLTBLower


                    SteelMember.OtherSupportWidth = UISteelMember.OtherSupportWidth
                    SteelMember.MemberSupportWidth = UISteelMember.MemberSupportWidth
                    SteelMember.UseManualMemberwidth = UISteelMember.UseManualMemberwidth

                    SteelMember.UsePlasticTheory = UISteelMember.UsePlasticTheory
                    SteelMember.LoadLevel = UISteelMember.LoadLevel

                    SteelMember.DisplacementLimitZLocalType = UISteelMember.DisplacementLimitZLocalType
                    SteelMember.DisplacementLimitZGlobalType = UISteelMember.DisplacementLimitZGlobalType
                    SteelMember.DisplacementLimitZLocalValue = UISteelMember.DisplacementLimitZLocalValue
                    SteelMember.DisplacementLimitZGlobalValue = UISteelMember.DisplacementLimitZGlobalValue
                    SteelMember.DisplacementLimitZLocalDiv = UISteelMember.DisplacementLimitZLocalDiv
                    SteelMember.DisplacementLimitZGlobalDiv = UISteelMember.DisplacementLimitZGlobalDiv

                    SteelMember.DisplacementLimitYLocalType = UISteelMember.DisplacementLimitYLocalType
                    SteelMember.DisplacementLimitYGlobalType = UISteelMember.DisplacementLimitYGlobalType
                    SteelMember.DisplacementLimitYLocalValue = UISteelMember.DisplacementLimitYLocalValue
                    SteelMember.DisplacementLimitYGlobalValue = UISteelMember.DisplacementLimitYGlobalValue
                    SteelMember.DisplacementLimitYLocalDiv = UISteelMember.DisplacementLimitYLocalDiv
                    SteelMember.DisplacementLimitYGlobalDiv = UISteelMember.DisplacementLimitYGlobalDiv
                End If

                ' Timber branch: the same geometry setup as steel, plus floor, load-duration and
                ' service-class settings.
                If TypeOf UIMember Is clsUITimberMember Then
                    Dim TimberMember As New clsBeamTimber
                    oBeam = TimberMember
                    Dim UITimberMember As clsUITimberMember = CType(UIMember, clsUITimberMember)

                    TimberMember.Section = UITimberMember.Section
                    TimberMember.Section.FillEnds = False
                    TimberMember.StartNode = StartNode
                    TimberMember.EndNode = EndNode
                    TimberMember.DrawXaxisLine = True
                    TimberMember.Name = UITimberMember.Name
                    TimberMember.Id = UITimberMember.Id

                    TimberMember.RotationAngle = clsMath.DegreesToRadians(UIMember.RotationAngle)
                    TimberMember.StartRelease = New clsRelease(GetReleasesWithString(UIMember.StartRelease))
                    TimberMember.EndRelease = New clsRelease(GetReleasesWithString(UIMember.EndRelease))
                    TimberMember.IntermediateNodes = UIMember.IntermediateNodes
                    TimberMember.Material = UITimberMember.Material
                    TimberMember.FloorMaterial = UITimberMember.FloorMaterial

                    ' Zero-length members are skipped for oModel here as in the steel branch.
                    If clsMath.Distance(TimberMember.StartPoint, TimberMember.EndPoint) > 0 Then
                        oModel.AddElement(TimberMember)
                    End If

                    ' Design settings are copied one to one, as for steel.
                    TimberMember.BucklingLenghtY = UITimberMember.BucklingLenghtY
                    TimberMember.BucklingLenghtz = UITimberMember.BucklingLenghtZ
                    TimberMember.BucklingTypeY = UITimberMember.BucklingTypeY
                    TimberMember.BucklingTypeZ = UITimberMember.BucklingTypeZ

                    TimberMember.LTBucklingTypeUpper = UITimberMember.LTBucklingTypeUpper
                    TimberMember.LTBucklingTypeLower = UITimberMember.LTBucklingTypeLower
                    TimberMember.LTBucklingLenghtUpper = UITimberMember.LTBucklingLenghtUpper
                    TimberMember.LTBucklingLenghtLower = UITimberMember.LTBucklingLenghtLower

                    TimberMember.UseManualLTBUpper = UITimberMember.UseManualLTBUpper
                    TimberMember.UseManualLTBLower = UITimberMember.UseManualLTBLower

                    TimberMember.ManualBucklingLenghtY = UITimberMember.ManualBucklingLenghtY
                    TimberMember.ManualBucklingLenghtZ = UITimberMember.ManualBucklingLenghtZ
                    TimberMember.UseManualBucklingLenghtY = UITimberMember.UseManualBucklingLenghtY
                    TimberMember.UseManualBucklingLenghtZ = UITimberMember.UseManualBucklingLenghtZ

                    TimberMember.LoadLevel = UITimberMember.LoadLevel
                    TimberMember.LoadDuration = UITimberMember.LoadDuration
                    TimberMember.ServiceClass = UITimberMember.ServiceClass

                    TimberMember.OtherSupportWidth = UITimberMember.OtherSupportWidth
                    TimberMember.MemberSupportWidth = UITimberMember.MemberSupportWidth
                    TimberMember.UseManualMemberwidth = UITimberMember.UseManualMemberwidth

                    TimberMember.FloorBeam = UITimberMember.FloorBeam
                    TimberMember.FloorWidth = UITimberMember.FloorWidth
                    TimberMember.GlueConnection = UITimberMember.GlueConnection
                    TimberMember.DistanceBetweenBeams = UITimberMember.DistanceBetweenBeams
                    TimberMember.FloorSupportedOnFourSides = UITimberMember.FloorSupportedOnFourSides
                    TimberMember.FloorSlabThickness = UITimberMember.FloorSlabThickness
                    TimberMember.FloorStiffeners = UITimberMember.FloorStiffeners
                    TimberMember.FinishingAgainstMoisture = UITimberMember.FinishingAgainstMoisture

                    TimberMember.DisplacementLimitZLocalType = UITimberMember.DisplacementLimitZLocalType
                    TimberMember.DisplacementLimitZGlobalType = UITimberMember.DisplacementLimitZGlobalType
                    TimberMember.DisplacementLimitZLocalValue = UITimberMember.DisplacementLimitZLocalValue
                    TimberMember.DisplacementLimitZGlobalValue = UITimberMember.DisplacementLimitZGlobalValue
                    TimberMember.DisplacementLimitZLocalDiv = UITimberMember.DisplacementLimitZLocalDiv
                    TimberMember.DisplacementLimitZGlobalDiv = UITimberMember.DisplacementLimitZGlobalDiv

                    TimberMember.DisplacementLimitYLocalType = UITimberMember.DisplacementLimitYLocalType
                    TimberMember.DisplacementLimitYGlobalType = UITimberMember.DisplacementLimitYGlobalType
                    TimberMember.DisplacementLimitYLocalValue = UITimberMember.DisplacementLimitYLocalValue
                    TimberMember.DisplacementLimitYGlobalValue = UITimberMember.DisplacementLimitYGlobalValue
                    TimberMember.DisplacementLimitYLocalDiv = UITimberMember.DisplacementLimitYLocalDiv
                    TimberMember.DisplacementLimitYGlobalDiv = UITimberMember.DisplacementLimitYGlobalDiv

                End If

                ' Concrete branch: geometry, concrete, rebar and second-order settings.
                ' Intermediate nodes are assigned last, just before the zero-length check.
                If TypeOf UIMember Is clsUIConcreteMember Then
                    Dim ConcreteMember As New clsBeamConcrete
                    oBeam = ConcreteMember
                    Dim UIConcreteMember As clsUIConcreteMember = CType(UIMember, clsUIConcreteMember)

                    ConcreteMember.Section = UIConcreteMember.Section
                    ConcreteMember.StartNode = StartNode
                    ConcreteMember.EndNode = EndNode
                    ConcreteMember.DrawXaxisLine = True
                    ConcreteMember.Name = UIConcreteMember.Name
                    ConcreteMember.Id = UIConcreteMember.Id

                    ConcreteMember.RotationAngle = clsMath.DegreesToRadians(UIConcreteMember.RotationAngle)
                    ConcreteMember.StartRelease = New clsRelease(GetReleasesWithString(UIMember.StartRelease))
                    ConcreteMember.EndRelease = New clsRelease(GetReleasesWithString(UIMember.EndRelease))
                    ConcreteMember.Material = UIConcreteMember.Material

                    ConcreteMember.RebarMaterial = UIConcreteMember.RebarMaterial
                    ConcreteMember.Agregate = UIConcreteMember.Agregate
                    ConcreteMember.DuctilityClass = UIConcreteMember.DuctilityClass
                    ConcreteMember.ExposureClass = UIConcreteMember.ExposureClass
                    ConcreteMember.ConcreteCover = UIConcreteMember.ConcreteCover
                    ConcreteMember.ShortTermLoad = CInt(UIConcreteMember.ShortTermLoad)
                    ConcreteMember.doubleShearRebars = UIConcreteMember.DoubleShearRebars
                    ConcreteMember.OtherSupportWidth = UIConcreteMember.OtherSupportWidth
                    ConcreteMember.MemberSupportWidth = UIConcreteMember.MemberSupportWidth
                    ConcreteMember.UseManualMemberwidth = UIConcreteMember.UseManualMemberwidth

                    ConcreteMember.BucklingLenghtY = UIConcreteMember.BucklingLenghtY
                    ConcreteMember.BucklingTypeY = UIConcreteMember.BucklingTypeY
                    ConcreteMember.BucklingLenghtz = UIConcreteMember.BucklingLenghtZ
                    ConcreteMember.BucklingTypeZ = UIConcreteMember.BucklingTypeZ
                    ConcreteMember.ShearWithConcentratedLoad = UIConcreteMember.ShearWithconcentratedLoad
                    ConcreteMember.Theta = UIConcreteMember.Theta
                    ConcreteMember.DryingOutside = UIConcreteMember.DryingOutside
                    ConcreteMember.DryingTime = UIConcreteMember.DryingTime
                    ' The UI value is cast to the model's CementClasses enum, so both sides must
                    ' use the same numbering.
                    ConcreteMember.CementClass = CType(UIConcreteMember.CementClass, clsBeamConcrete.CementClasses)

                    ConcreteMember.MainRebarDiameters = UIConcreteMember.MainRebarDiameters
                    ConcreteMember.MainRebarZ = UIConcreteMember.MainRebarZ
                    ConcreteMember.MainRebarY = UIConcreteMember.MainRebarY
                    ConcreteMember.MainBarTypes = UIConcreteMember.MainBarTypes

                    ConcreteMember.ManualBucklingLenghtY = UIConcreteMember.ManualBucklingLenghtY
                    ConcreteMember.ManualBucklingLenghtZ = UIConcreteMember.ManualBucklingLenghtZ
                    ConcreteMember.UseManualBucklingLenghtY = UIConcreteMember.UseManualBucklingLenghtY
                    ConcreteMember.UseManualBucklingLenghtZ = UIConcreteMember.UseManualBucklingLenghtZ

                    ConcreteMember.SecondOrderMethod = UIConcreteMember.SecondOrderMethod

                    ConcreteMember.DisplacementLimitZLocalType = UIConcreteMember.DisplacementLimitZLocalType
                    ConcreteMember.DisplacementLimitZGlobalType = UIConcreteMember.DisplacementLimitZGlobalType
                    ConcreteMember.DisplacementLimitZLocalValue = UIConcreteMember.DisplacementLimitZLocalValue
                    ConcreteMember.DisplacementLimitZGlobalValue = UIConcreteMember.DisplacementLimitZGlobalValue
                    ConcreteMember.DisplacementLimitZLocalDiv = UIConcreteMember.DisplacementLimitZLocalDiv
                    ConcreteMember.DisplacementLimitZGlobalDiv = UIConcreteMember.DisplacementLimitZGlobalDiv
                    ConcreteMember.AutomaticDistributions = UIConcreteMember.AutomaticDistributions

                    ConcreteMember.DisplacementLimitYLocalType = UIConcreteMember.DisplacementLimitYLocalType
                    ConcreteMember.DisplacementLimitYGlobalType = UIConcreteMember.DisplacementLimitYGlobalType
                    ConcreteMember.DisplacementLimitYLocalValue = UIConcreteMember.DisplacementLimitYLocalValue
                    ConcreteMember.DisplacementLimitYGlobalValue = UIConcreteMember.DisplacementLimitYGlobalValue
                    ConcreteMember.DisplacementLimitYLocalDiv = UIConcreteMember.DisplacementLimitYLocalDiv
                    ConcreteMember.DisplacementLimitYGlobalDiv = UIConcreteMember.DisplacementLimitYGlobalDiv

                    ConcreteMember.ShearRebarDiameter = UIConcreteMember.ShearRebarDiameter
                    ConcreteMember.ShearRebarDivision = UIConcreteMember.ShearRebarDivision
                    ConcreteMember.NumberOfColumnsY = UIConcreteMember.NumberOfColumnsY
                    ConcreteMember.NumberOfColumnsZ = UIConcreteMember.NumberOfColumnsZ

                    ConcreteMember.IntermediateNodes = UIMember.IntermediateNodes
                    If clsMath.Distance(ConcreteMember.StartPoint, ConcreteMember.EndPoint) > 0 Then
                        oModel.AddElement(ConcreteMember)
                    End If
                End If

                ' Calculation points
                Dim Results(2) As clsVector3D
                ' The beam's local axis from start to end. Together with the two vectors from
                ' GetSpaceBase, it forms the three-vector base stored on the beam.
                Dim beamNormal As New clsVector3D(oBeam.StartPoint, oBeam.EndPoint, True)
                ' The two cross-section axes are oriented from the model's gravity vector, the
                ' vertical flange direction and the beam rotation, which is already in radians.
                Dim spacebase() As clsVector3D = GetSpaceBase(beamNormal, oModel.GravityVector, oModel.VerticalBarFlangeDirection, oBeam.RotationAngle)

                Results(0) = beamNormal
                Results(1) = spacebase(0)
                Results(2) = spacebase(1)
                ' Index 0 holds the beam axis and indices 1 and 2 the cross-section axes. The same
                ' array goes to SetConcentratedLoads next, so the base has to be built before the
                ' member's point loads are resolved.
                oBeam.SpaceBase = Results

                ' Converts the point loads bound to this member in the first load pass, using the
                ' base just built.
                oBeam.ConcentratedLoads = SetConcentratedLoads(UIMember.ForceOnMembers, Results)

                Dim cpDistances As New List(Of Double)
                ' Calculation points are 29 evenly spaced distances from 0 to Length. For a
                ' 5.6-long beam, PartLength is 0.2, giving 0, 0.2, 0.4 and so on up to 5.6.
                Dim PartLength As Double = oBeam.Length / 28
                For i As Integer = 0 To 28
                    Dim currentCpDist As Double = PartLength * i
                    ' A distance equal to an intermediate-node key is left out. The test is exact,
                    ' so a value that differs from a key only by rounding is kept.
                    If oBeam.IntermediateNodes.ContainsKey(currentCpDist) = False Then
                        cpDistances.Add(PartLength * i)
                    End If
                Next
                ' SplitMember runs only for beams with intermediate nodes, and it receives
                ' cpDistances before the list is sorted and stored.
                If oBeam.IntermediateNodes.Count > 0 Then SplitMember(oBeam, cpDistances)

                ' Sorting after SplitMember keeps the stored list ascending, whatever order its
                ' entries have when that call returns.
                cpDistances.Sort()
                oBeam.CalculationPointDistances = cpDistances

                ' Child members
                If oBeam.ChildMembers IsNot Nothing Then
                    ' Each child gets a list in its own local distances: 0, every parent point
                    ' strictly inside its span minus the running offset, then its length. With
                    ' children 2 and 3.6 long and parent points every 0.2, the first child gets 0,
                    ' 0.2 up to 1.8, then 2. The second gets 0, then 2.2 - 2 = 0.2, and so on up
                    ' to 3.6.
                    Dim cpStartDist As Double = 0
                    For Each childMember As clsBeam In oBeam.ChildMembers
                        Dim childMemberLength As Double = childMember.Length
                        childMember.CalculationPointDistances.Add(0)
                        For Each cpdistance As Double In oBeam.CalculationPointDistances
                            ' Strict comparisons keep each span's boundary points out, since each
                            ' child adds its own 0 and length explicitly.
                            If cpdistance > cpStartDist And cpdistance < cpStartDist + childMemberLength Then
                                childMember.CalculationPointDistances.Add(cpdistance - cpStartDist)
                            End If
                        Next
                        childMember.CalculationPointDistances.Add(childMemberLength)
                        ' The offset accumulates child lengths, so it always marks where the next
                        ' child starts along the parent.
                        cpStartDist += childMemberLength
                    Next
                End If
            Next


            ' Supports attach to the cloned nodes looked up by Id. DOF indices 0 to 2 take the TX,
            ' TY and TZ flags, and 3 to 5 the RX, RY and RZ flags.
            For Each support As clsUISupport In DataModel.SupportList
                Dim oSupport As New clsSupport()
                oSupport.TargetNode = ClonedModelNodeList(support.Node.Id)
                oSupport.SetDofFixed(0, support.TX)
                oSupport.SetDofFixed(1, support.TY)
                oSupport.SetDofFixed(2, support.TZ)
                oSupport.SetDofFixed(3, support.RX)
                oSupport.SetDofFixed(4, support.RY)
                oSupport.SetDofFixed(5, support.RZ)
                oSupport.Name = support.Name
                oSupport.Id = support.Id
                oModel.AddElement(oSupport)
            Next
            For Each footing As clsUIColumnFooting In DataModel.ColumnFootingList
                Dim oFooting As New clsColumnFooting
                ' The footing finds its support by name among model elements of type clsSupport,
                ' so this loop has to follow the support loop above.
                oFooting.Support = CType(oModel.GetElement(footing.Support.Name, "clsSupport"), clsSupport)
                oFooting.Lenght = footing.Lenght
                oFooting.Width = footing.Width
                oFooting.Thickness = footing.Thickness
                oFooting.PierLenght = footing.PierLenght
                oFooting.PierWidth = footing.PierWidth
                oFooting.Height = footing.Height
                oFooting.FillHeight = footing.FillHeight
                oFooting.DryingTime = footing.DryingTime
                oFooting.DryingOutside = footing.DryingOutside
                oFooting.EarthDensity = footing.EarthDensity
                oFooting.GroundLoading = footing.GroundLoading
                ' Any nonzero BedRock value becomes True.
                oFooting.BedRock = footing.BedRock <> 0
                oFooting.Theta = footing.Theta
                oFooting.Friction = footing.Friction
                oFooting.FrictionAngle = footing.FrictionAngle
                oFooting.Cu = footing.Cu
                oFooting.Cohesion = footing.Cohesion
                oFooting.Drained = footing.Drained
                oFooting.Material = footing.Material
                oFooting.RebarMaterial = footing.RebarMaterial
                oFooting.Name = footing.Name
                oFooting.Id = footing.Id
                ' The footing rotation is converted from degrees to radians, like the member
                ' angles.
                oFooting.Rotation = clsMath.DegreesToRadians(footing.Rotation)
                oFooting.X = footing.X
                oFooting.Y = footing.Y
                oFooting.DuctilityClass = footing.DuctilityClass
                oFooting.ExposureClass = footing.ExposureClass
                oFooting.ConcreteCover = footing.ConcreteCover
                oFooting.ShortTermLoad = footing.ShortTermLoad
                oFooting.Soil = footing.Soil
                oFooting.AllowedPressure = footing.AllowedPressure
                oFooting.UseAllowedPressure = footing.UseAllowedPressure

                oFooting.SlabXRebarDiameters = footing.SlabXRebarDiameters
                oFooting.SlabXRebarY = footing.SlabXRebarY
                oFooting.SlabXRebarZ = footing.SlabXRebarZ
                oFooting.SlabXBarTypes = footing.SlabXBarTypes

                oFooting.SlabYRebarDiameters = footing.SlabYRebarDiameters
                oFooting.SlabYRebarY = footing.SlabYRebarY
                oFooting.SlabYRebarZ = footing.SlabYRebarZ
                oFooting.SlabYBarTypes = footing.SlabYBarTypes

                oFooting.PierRebarDiameters = footing.PierRebarDiameters
                oFooting.PierRebarY = footing.PierRebarY
                oFooting.PierRebarZ = footing.PierRebarZ
                oFooting.PierBarTypes = footing.PierBarTypes

                oFooting.PierShearRebarDiameter = footing.PierShearRebarDiameter
                oFooting.PierShearRebarSpacing = footing.PierShearRebarSpacing


                oModel.AddElement(oFooting)
            Next

            ' Self-weight loads met in the second pass are collected here and handed to the member
            ' properties panel at the end.
            Dim UISelfWeights As New List(Of clsUISelfWeight)
            ' Second load pass: it builds model load elements from the UI loads, reusing the nodes
            ' and positions the member pass set on them, so it has to run after that loop.
            For Each load As clsUILoad In DataModel.LoadList
                If TypeOf load Is clsUIForceOnMember Then
                    Dim UIloadForceOnMember As clsUIForceOnMember = CType(load, clsUIForceOnMember)
                    Dim oForceOnMember As New clsForceOnMember()
                    ' The target beam is found by the UI member's name, so the name is what ties a
                    ' UI load to its model beam.
                    oForceOnMember.TargetMember = CType(GetModelMemberWithName(UIloadForceOnMember.Member.Name), clsBeam)
                    ' This node was bound in the first load pass: an end node, a reused
                    ' intermediate node or a new hidden node.
                    oForceOnMember.TargetNode = UIloadForceOnMember.Node
                    ' Each UI component is multiplied by 1000 before it reaches the model, so FX
                    ' 2.5 becomes 2500. All six scaled values then feed the point-force maximum.
                    oForceOnMember.SetComponent(0, UIloadForceOnMember.FX * 1000)
                    oForceOnMember.SetComponent(1, UIloadForceOnMember.FY * 1000)
                    oForceOnMember.SetComponent(2, UIloadForceOnMember.FZ * 1000)
                    oForceOnMember.SetComponent(3, UIloadForceOnMember.MX * 1000)
                    oForceOnMember.SetComponent(4, UIloadForceOnMember.MY * 1000)
                    oForceOnMember.SetComponent(5, UIloadForceOnMember.MZ * 1000)
                    For i As Integer = 0 To 5
                        SetLargestPointForceValue(oForceOnMember.GetComponent(i))
                    Next
                    oForceOnMember.Name = UIloadForceOnMember.Name
                    oForceOnMember.Id = UIloadForceOnMember.Id
                    oForceOnMember.Position = UIloadForceOnMember.Position
                    oForceOnMember.PositionFrom = UIloadForceOnMember.PositionFrom
                    oForceOnMember.CoordinateSystem = UIloadForceOnMember.CoordinateSystem
                    ' Under Eurocode the UI load case number is kept; under any other code every
                    ' load goes into case 1.
                    Select Case DesignCode.Code
                        Case DesignCode.Codes.Eurocode
                            oForceOnMember.LoadCaseNr = UIloadForceOnMember.LoadCase.Nr
                        Case Else
                            oForceOnMember.LoadCaseNr = 1
                    End Select
                    oModel.AddElement(oForceOnMember)
                End If
                ' Only trapezoidal continuous loads get a model element here. Self-weight loads
                ' among them are flagged and collected.
                If TypeOf load Is clsUIContinuousTrapezoidalLoad Then
                    Dim UIContinuousLoad As clsUIContinuousTrapezoidalLoad = CType(load, clsUIContinuousTrapezoidalLoad)
                    Dim oContinuousLoad As New clsContinuousTrapezoidalLoad()
                    If TypeOf UIContinuousLoad Is clsUISelfWeight Then
                        oContinuousLoad.SelfWeight = True
                        UISelfWeights.Add(CType(UIContinuousLoad, clsUISelfWeight))
                    End If
                    ' The same factor of 1000 as for point forces applies here. Each of the six
                    ' scaled end values then updates the continuous-load maximum.
                    oContinuousLoad.XLoadStart = UIContinuousLoad.XDirectionStart * 1000
                    oContinuousLoad.YLoadStart = UIContinuousLoad.YDirectionStart * 1000
                    oContinuousLoad.ZLoadStart = UIContinuousLoad.ZDirectionStart * 1000
                    oContinuousLoad.XLoadEnd = UIContinuousLoad.XDirectionEnd * 1000
                    oContinuousLoad.YLoadEnd = UIContinuousLoad.YDirectionEnd * 1000
                    oContinuousLoad.ZLoadEnd = UIContinuousLoad.ZDirectionEnd * 1000
                    SetLargestContinuousLoadValue(oContinuousLoad.XLoadStart)
                    SetLargestContinuousLoadValue(oContinuousLoad.YLoadStart)
                    SetLargestContinuousLoadValue(oContinuousLoad.ZLoadStart)
                    SetLargestContinuousLoadValue(oContinuousLoad.XLoadEnd)
                    SetLargestContinuousLoadValue(oContinuousLoad.YLoadEnd)
                    SetLargestContinuousLoadValue(oContinuousLoad.ZLoadEnd)
                    oContinuousLoad.Name = UIContinuousLoad.Name
                    oContinuousLoad.Id = UIContinuousLoad.Id
                    oContinuousLoad.TargetMember = CType(GetModelMemberWithName(UIContinuousLoad.Member.Name), clsBeam)
                    ' The start and end nodes and the clamped positions all come from the first
                    ' load pass.
                    oContinuousLoad.StartNode = UIContinuousLoad.StartNode
                    oContinuousLoad.EndNode = UIContinuousLoad.EndNode
                    oContinuousLoad.StartPosition = UIContinuousLoad.StartPosition
                    oContinuousLoad.EndPosition = UIContinuousLoad.EndPosition
                    oContinuousLoad.PositionFrom = UIContinuousLoad.PositionFrom
                    oContinuousLoad.CoordinateSystem = UIContinuousLoad.CoordinateSystem
                    oContinuousLoad.IsProjectedLoad = UIContinuousLoad.IsProjectedLoad

                    Select Case DesignCode.Code
                        Case DesignCode.Codes.Eurocode
                            oContinuousLoad.LoadCaseNr = UIContinuousLoad.LoadCase.Nr
                        Case Else
                            oContinuousLoad.LoadCaseNr = 1
                    End Select


                    oModel.AddElement(oContinuousLoad)
                    ' Once added, the load is split at the target beam's intermediate nodes
                    ' whenever the beam has any.
                    If oContinuousLoad.TargetMember.IntermediateNodes.Count > 0 Then
                        SplitContinuousLoad(oContinuousLoad, oContinuousLoad.TargetMember.IntermediateNodes)
                    End If

                End If
            Next
            ClonedModelNodeList = Nothing
            ' The view reloads its items, re-centres its rotation pivot on them and then repaints.
            oGDIView.RefreshItems()
            oGDIView.CenterRotationPivot()
            oGDIView.Refresh()

            UpdateTreeView()
            ' The truss-joint form's member list is refreshed only while the form is shown and not
            ' busy.
            If ofrmAddTrussJoint.Visible And Not ofrmAddTrussJoint.Busy Then
                ofrmAddTrussJoint.UpdateMemberSelectionList()
            End If
            ' Only the first control on the properties tab is checked. Its type decides which
            ' property form is refreshed, and for members, footings, nodes and supports, which
            ' results control too; the two load panels have no results control here.
            If TabPage_Properties.Controls.Count > 0 Then
                If TypeOf TabPage_Properties.Controls(0) Is PropertiesMember Then
                    ' The member panel receives the self-weights collected in the second load pass
                    ' before it redraws.
                    oPropertiesMember.UISelfWeights = UISelfWeights
                    oPropertiesMember.UpdateForm()
                    oResultsMember.UpdateControl()
                End If
                If TypeOf TabPage_Properties.Controls(0) Is PropertiesColumnFooting Then
                    oPropertiesColumnFooting.UpdateForm()
                    oResultsFooting.UpdateControl()
                End If
                If TypeOf TabPage_Properties.Controls(0) Is PropertiesNode Then
                    oPropertiesNode.UpdateForm()
                    oResultsNode.UpdateControl()
                End If
                If TypeOf TabPage_Properties.Controls(0) Is PropertiesSupport Then
                    oPropertiesSupport.UpdateForm()
                    oResultsSupport.UpdateControl()
                End If
                If TypeOf TabPage_Properties.Controls(0) Is PropertiesTrapezoidalLoad Then
                    oPropertiesTrapezoidalLoad.UpdateForm()
                End If
                If TypeOf TabPage_Properties.Controls(0) Is PropertiesForceOnMember Then
                    oPropertiesForceOnMember.UpdateForm()
                End If
            End If
        End If
    End Sub
#End Region

End Class
