' Moves data from the UI side into the analysis model held in oModel and splits continuous loads
' over the child members of their beam. Concentrated loads are copied as given, or turned from a
' global base into the base passed in. For a continuous load, SplitContinuousLoad orders the load
' along its member, stores a position on each node in ChildNodePosition, and passes the ordered
' nodes to CreateChildContinuousTrapezoidalLoad, which reads those positions to build one
' interpolated child load per matching child member. UpdateLightMode finds the model element with
' the UI object's name, copies the edited properties onto it and redraws oGDIView. Smaller helpers
' test points against segments, parse release strings into six flags and look names up in oModel
' or DataModel.
Imports ZenneVan
Imports JalmeTra
Imports PririTix

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds one clsConcentratedLoad per entry of ForceOnMemberCollection, in the same order,
    ''' keeping position and load case number. SpaceBase must hold at least three vectors when any
    ''' entry uses global coordinates; local entries never read it.
    ''' </summary>
    Public Function SetConcentratedLoads(ByVal ForceOnMemberCollection As List(Of clsUIForceOnMember), ByVal SpaceBase() As ZenneVan.clsVector3D) As List(Of clsConcentratedLoad)
        Dim oConLoads As New List(Of clsConcentratedLoad)

        For Each oFOM In ForceOnMemberCollection
            Dim oConLoad As New clsConcentratedLoad

            oConLoad.Position = oFOM.Position
            oConLoad.LoadCaseNr = oFOM.LoadCase.Nr

            ' Local loads are copied component by component with no transformation.
            If oFOM.CoordinateSystem = clsLoad.LoadCoordinateSystems.Local Then
                oConLoad.FX = oFOM.FX
                oConLoad.FY = oFOM.FY
                oConLoad.FZ = oFOM.FZ
                oConLoad.MX = oFOM.MX
                oConLoad.MY = oFOM.MY
                oConLoad.MZ = oFOM.MZ
            End If

            ' Each result component sums the matching component of the three base vectors, each
            ' weighted by a global force, so the result is FX*SpaceBase(0) + FY*SpaceBase(1) +
            ' FZ*SpaceBase(2). With base (0,1,0), (-1,0,0), (0,0,1) and FX=10, FY=FZ=0, the result
            ' is FX=0, FY=10, FZ=0. Moments use the same base.
            If oFOM.CoordinateSystem = clsLoad.LoadCoordinateSystems.Global Then
                Dim i, j, k As ZenneVan.clsVector3D
                Dim oPreciseMat(5) As Double

                i = Nothing
                j = Nothing
                k = Nothing
                i = SpaceBase(0)
                j = SpaceBase(1)
                k = SpaceBase(2)
                oConLoad.FX = (i.i * oFOM.FX + j.i * oFOM.FY + k.i * oFOM.FZ)
                oConLoad.FY = (i.j * oFOM.FX + j.j * oFOM.FY + k.j * oFOM.FZ)
                oConLoad.FZ = (i.k * oFOM.FX + j.k * oFOM.FY + k.k * oFOM.FZ)
                oConLoad.MX = (i.i * oFOM.MX + j.i * oFOM.MY + k.i * oFOM.MZ)
                oConLoad.MY = (i.j * oFOM.MX + j.j * oFOM.MY + k.j * oFOM.MZ)
                oConLoad.MZ = (i.k * oFOM.MX + j.k * oFOM.MY + k.k * oFOM.MZ)
            End If


            ' An entry whose CoordinateSystem is neither Local nor Global is still added, with
            ' force and moment values left as the new object holds them.
            oConLoads.Add(oConLoad)
        Next oFOM

        Return oConLoads
    End Function

    ''' <summary>
    ''' Orders the load's span from the smaller to the larger position and collects its bounding
    ''' nodes plus every node of colNodes that lies strictly inside the span. As a side effect,
    ''' ChildNodePosition is set on every node in colNodes, inside the span or not. Only trapezoidal
    ''' loads then get child loads; other continuous load types leave the method with nothing
    ''' created.
    ''' </summary>
    Private Sub SplitContinuousLoad(ByVal oContLoad As clsContinuousLoad, ByVal colNodes As SortedList(Of Double, clsNode))
        Dim nPositionmin, nPositionMax As Double
        Dim oMinNode, oMaxNode As clsNode
        oMinNode = Nothing
        oMaxNode = Nothing
        'Order the Nodes
        Dim bReverseSearch As Boolean = False

        ' bReverseSearch is true when exactly one of two things holds: StartPosition is greater
        ' than EndPosition, or PositionFrom is the member end. Start 8, end 2 measured from the
        ' start gives true; start 2, end 8 from the start gives false.
        If oContLoad.StartPosition <= oContLoad.EndPosition Then
            If oContLoad.PositionFrom = clsMember.MemberEnds.Start Then
                bReverseSearch = False
            Else
                bReverseSearch = True
            End If
        Else
            If oContLoad.PositionFrom = clsMember.MemberEnds.Start Then
                bReverseSearch = True
            Else
                bReverseSearch = False
            End If
        End If


        ' When reversed, the end position, end node and (later) end load values take the "min"
        ' role, so the rest of the code can always walk from min to max.
        If bReverseSearch Then
            nPositionmin = oContLoad.EndPosition
            nPositionMax = oContLoad.StartPosition
            oMinNode = oContLoad.EndNode
            oMaxNode = oContLoad.StartNode
        Else
            nPositionmin = oContLoad.StartPosition
            nPositionMax = oContLoad.EndPosition
            oMinNode = oContLoad.StartNode
            oMaxNode = oContLoad.EndNode
        End If

        ' The list starts with the min node. Its position is set before the loop, so if that node
        ' is also a value in colNodes, the loop overwrites it with the node's key.
        Dim colFacNodes As New List(Of clsNode)
        colFacNodes.Add(oMinNode)
        oMinNode.ChildNodePosition = nPositionmin

        'StartNode
        For Each KeyValue As KeyValuePair(Of Double, clsNode) In colNodes
            Dim oNode As clsNode = KeyValue.Value
            Dim nPos As Double = KeyValue.Key
            ' colNodes is a SortedList, so keys arrive in ascending order and interior nodes are
            ' appended in increasing position.
            oNode.ChildNodePosition = nPos
            ' The bounds are strict, so a node whose key equals nPositionmin or nPositionMax is
            ' not added twice. Example: span 2 to 8 with node keys 0, 3, 5, 9 adds only the nodes
            ' at 3 and 5, giving min, 3, 5, max.
            If nPos > nPositionmin AndAlso nPos < nPositionMax Then
                colFacNodes.Add(oNode)
            End If
            'EndNode
        Next
        ' The max node's position is assigned after the loop, so nPositionMax holds even if that
        ' node also appears in colNodes.
        colFacNodes.Add(oMaxNode)
        oMaxNode.ChildNodePosition = nPositionMax

        ' The load is passed on together with the direction flag, so the child loads can swap
        ' start and end intensities to follow the node order.
        If TypeOf oContLoad Is clsContinuousTrapezoidalLoad Then
            CreateChildContinuousTrapezoidalLoad(oContLoad, colFacNodes, bReverseSearch)
        End If
    End Sub

    ''' <summary>
    ''' Splits a trapezoidal load into child loads, one for each child member of the target beam
    ''' whose start and end nodes are a consecutive pair in colNodes. Intensities are interpolated
    ''' linearly along ChildNodePosition. colNodes must be ordered and positioned as
    ''' SplitContinuousLoad leaves it, and hold at least two nodes. Nothing happens when the beam
    ''' has no ChildMembers.
    ''' </summary>
    Private Sub CreateChildContinuousTrapezoidalLoad(ByVal oContLoad As clsContinuousTrapezoidalLoad, ByVal colNodes As List(Of clsNode), ByVal bFlipDirection As Boolean)
        'Create child load for tge continuous laods
        Dim oMembers As clsBeam
        oMembers = oContLoad.TargetMember
        'Use the start and end Node for all steps
        If oMembers.ChildMembers Is Nothing = False Then
            Dim nLoadStartx, nLoadStartY, nLoadStartZ As Double
            Dim nLoadEndx, nLoadEndY, nLoadEndZ As Double

            ' Start and end intensities are read as stored, then swapped when bFlipDirection is
            ' set, so nLoadStart always belongs to colNodes(0).
            nLoadStartx = oContLoad.XLoadStart
            nLoadStartY = oContLoad.YLoadStart
            nLoadStartZ = oContLoad.ZLoadStart
            nLoadEndx = oContLoad.XLoadEnd
            nLoadEndY = oContLoad.YLoadEnd
            nLoadEndZ = oContLoad.ZLoadEnd

            If bFlipDirection Then
                nLoadStartx = oContLoad.XLoadEnd
                nLoadStartY = oContLoad.YLoadEnd
                nLoadStartZ = oContLoad.ZLoadEnd
                nLoadEndx = oContLoad.XLoadStart
                nLoadEndY = oContLoad.YLoadStart
                nLoadEndZ = oContLoad.ZLoadStart
            End If

            ' dC is the span length from the first to the last node. If both positions are equal,
            ' the Double divisions below give infinity or NaN rather than raising an exception.
            Dim nMinChildNodePos As Double = colNodes(0).ChildNodePosition
            Dim dC As Double = colNodes(colNodes.Count - 1).ChildNodePosition - colNodes(0).ChildNodePosition
            ' These are rates of change per unit of position. X from 2 to 6 over positions 2 to 6
            ' gives (6-2)/4 = 1 per unit.
            Dim nXPerc As Double = (nLoadEndx - nLoadStartx) / dC
            Dim nYPerc As Double = (nLoadEndY - nLoadStartY) / dC
            Dim nZPerc As Double = (nLoadEndZ - nLoadStartZ) / dC

            'Loop throw the children
            For Each oChild As clsMember In oMembers.ChildMembers
                ' Every child member is tested against every consecutive node pair, so the work
                ' grows with children times nodes.
                For i As Integer = 0 To colNodes.Count - 2
                    Dim StartNode As clsNode
                    Dim EndNode As clsNode


                    StartNode = colNodes(i)
                    EndNode = colNodes(i + 1)

                    ' The match is by object identity and direction. A child whose nodes run
                    ' opposite to the node order, or that spans more than one pair, gets no child
                    ' load.
                    If oChild.StartNode Is StartNode AndAlso oChild.EndNode Is EndNode Then
                        Dim oChildContLoad As clsContinuousTrapezoidalLoad = New clsContinuousTrapezoidalLoad
                        oChildContLoad.TargetMember = oChild

                        ' Offsets are measured from the first node. Continuing the example, a
                        ' child from position 3 to 6 has offsets 1 and 4, so its X load runs from
                        ' 2+1*1 = 3 to 2+1*4 = 6.
                        Dim nChildStart As Double = StartNode.ChildNodePosition - nMinChildNodePos
                        Dim nChildEnd As Double = EndNode.ChildNodePosition - nMinChildNodePos
                        oChildContLoad.XLoadStart = nLoadStartx + nXPerc * nChildStart
                        oChildContLoad.YLoadStart = nLoadStartY + nYPerc * nChildStart
                        oChildContLoad.ZLoadStart = nLoadStartZ + nZPerc * nChildStart
                        oChildContLoad.XLoadEnd = nLoadStartx + nXPerc * nChildEnd
                        oChildContLoad.YLoadEnd = nLoadStartY + nYPerc * nChildEnd
                        oChildContLoad.ZLoadEnd = nLoadStartZ + nZPerc * nChildEnd

                        ' Each child gets a fresh GUID as its name and is hidden. It copies the
                        ' parent's load case, coordinate system, projection and self-weight
                        ' settings, and its nodes come from the child member.
                        oChildContLoad.Name = System.Guid.NewGuid.ToString
                        oChildContLoad.StartNode = oChild.StartNode
                        oChildContLoad.EndNode = oChild.EndNode
                        oChildContLoad.IsProjectedLoad = oContLoad.IsProjectedLoad
                        oChildContLoad.LoadCaseNr = oContLoad.LoadCaseNr
                        oChildContLoad.CoordinateSystem = oContLoad.CoordinateSystem
                        oChildContLoad.SelfWeight = oContLoad.SelfWeight
                        oChildContLoad.Visible = False


                        ' ChildLoads is created only when it is missing. Existing entries are
                        ' kept, so each call appends to whatever children the parent already has.
                        If oContLoad.ChildLoads Is Nothing Then oContLoad.ChildLoads = New List(Of clsContinuousLoad)
                        oContLoad.ChildLoads.Add(oChildContLoad)

                    End If


                Next i
            Next oChild
        End If
    End Sub
    Private Sub CreateChildContinuousTrapezoidalLoad(ByVal oContLoad As clsContinuousTrapezoidalLoad)
    End Sub


    ''' <summary>
    ''' Returns the distance from oLineStart along the segment when oPoint lies on the segment
    ''' within DesignCode.GeometryTolerance. A point that equals either end also yields 0, so the
    ''' result cannot tell a start-point hit from a miss.
    ''' </summary>
    Private Function IsPointOnLine(ByVal oLineStart As ZenneVan.clsPoint3D, _
                                   ByVal oLineEnd As ZenneVan.clsPoint3D, _
                                   ByVal oPoint As ZenneVan.clsPoint3D) As Double
        'Returns 0 if the point isn't on the line
        'Returns the distance between oStart and oPoint

        If oLineStart = oPoint Then
            Return 0
        End If
        If oLineEnd = oPoint Then
            Return 0
        End If
        ' oVector runs from start to end, and oVectorTest runs from start to the point. The tests
        ' below compare the two.
        Dim oVector As New ZenneVan.clsVector3D(oLineStart, oLineEnd, False)
        Dim oVectorTest As New ZenneVan.clsVector3D(oPoint.x - oLineStart.x, oPoint.y - oLineStart.y, oPoint.z - oLineStart.z, False)
        ' An angle above 90 degrees means the point lies behind the start, so it cannot be on the
        ' segment.
        If clsMath.AngleBetweenVectors(oVector, oVectorTest) > System.Math.PI / 2 Then
            Return 0
        End If
        ' The projection length is how far along the segment the point falls. If it exceeds the
        ' segment length, the point is past the end. Otherwise Pythagoras gives the perpendicular
        ' distance as sqrt(|test|² - projection²); Abs keeps rounding from producing a negative
        ' root argument. For a segment from (0,0,0) to (10,0,0) and point (4,3,0): length 5,
        ' projection 4, offset 3, so the result is 0 unless the tolerance exceeds 3.
        Dim dMaxLenght As Double = clsMath.VectorProjectionLengthOnVector(oVectorTest, oVector)
        If dMaxLenght > oVector.Length Then
            Return 0
        ElseIf System.Math.Sqrt(System.Math.Abs(System.Math.Pow(oVectorTest.Length, 2) - System.Math.Pow(dMaxLenght, 2))) < DesignCode.GeometryTolerance Then
            Return dMaxLenght
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Writes the properties edited on a UI object back to the model element with the same name,
    ''' chosen by the UI object's runtime type. The view is refreshed at the end for every input,
    ''' including types that match no case.
    ''' </summary>
    Public Sub UpdateLightMode(ByVal oUIObject As Object)
        ' Select Case True runs only the first case whose TypeOf test holds. If one UI type
        ' derives from another, the case listed earlier takes it, so reordering the cases can
        ' change which properties get copied.
        Select Case True
            Case TypeOf oUIObject Is clsUIConcreteMember
                Dim oUIConcreteMember As clsUIConcreteMember = CType(oUIObject, clsUIConcreteMember)
                Dim oConcreteMember As clsBeamConcrete
                ' The element is looked up by the UI object's Name together with a type name
                ' string. Renaming a model class without changing this string breaks the lookup.
                oConcreteMember = CType(oModel.GetElement(CType(oUIConcreteMember, clsUIObject).Name, "clsBeamConcrete"), clsBeamConcrete)
                oConcreteMember.CementClass = oUIConcreteMember.CementClass
                oConcreteMember.DryingTime = oUIConcreteMember.DryingTime
                oConcreteMember.DryingOutside = oUIConcreteMember.DryingOutside
                oConcreteMember.AutomaticDistributions = oUIConcreteMember.AutomaticDistributions
                oConcreteMember.Agregate = oUIConcreteMember.Agregate
                oConcreteMember.DuctilityClass = oUIConcreteMember.DuctilityClass
                oConcreteMember.ConcreteCover = oUIConcreteMember.ConcreteCover
                ' ShortTermLoad is converted with CInt here, unlike the footing branch, which
                ' assigns it directly.
                oConcreteMember.ShortTermLoad = CInt(oUIConcreteMember.ShortTermLoad)
                oConcreteMember.ExposureClass = oUIConcreteMember.ExposureClass
                oConcreteMember.RebarMaterial = oUIConcreteMember.RebarMaterial
                oConcreteMember.MemberSupportWidth = CType(oUIConcreteMember, clsUIMember).MemberSupportWidth
                oConcreteMember.OtherSupportWidth = CType(oUIConcreteMember, clsUIMember).OtherSupportWidth
                oConcreteMember.UseManualMemberwidth = CType(oUIConcreteMember, clsUIMember).UseManualMemberwidth
                oConcreteMember.NumberOfColumnsY = oUIConcreteMember.NumberOfColumnsY
                oConcreteMember.NumberOfColumnsZ = oUIConcreteMember.NumberOfColumnsZ
                oConcreteMember.BucklingLenghtY = CType(oUIConcreteMember, clsUIMember).BucklingLenghtY
                oConcreteMember.BucklingLenghtz = CType(oUIConcreteMember, clsUIMember).BucklingLenghtZ
                oConcreteMember.ManualBucklingLenghtY = CType(oUIConcreteMember, clsUIMember).ManualBucklingLenghtY
                oConcreteMember.ManualBucklingLenghtZ = CType(oUIConcreteMember, clsUIMember).ManualBucklingLenghtZ
                oConcreteMember.UseManualBucklingLenghtY = CType(oUIConcreteMember, clsUIMember).UseManualBucklingLenghtY
                oConcreteMember.UseManualBucklingLenghtZ = CType(oUIConcreteMember, clsUIMember).UseManualBucklingLenghtZ
                oConcreteMember.MainRebarZ = oUIConcreteMember.MainRebarZ
                oConcreteMember.MainRebarY = oUIConcreteMember.MainRebarY
                oConcreteMember.MainBarTypes = oUIConcreteMember.MainBarTypes
                oConcreteMember.BucklingTypeY = CType(oUIConcreteMember, clsUIMember).BucklingTypeY
                oConcreteMember.BucklingTypeZ = CType(oUIConcreteMember, clsUIMember).BucklingTypeZ
                oConcreteMember.SecondOrderMethod = oUIConcreteMember.SecondOrderMethod
                oConcreteMember.ShearWithConcentratedLoad = oUIConcreteMember.ShearWithconcentratedLoad
                oConcreteMember.Theta = oUIConcreteMember.Theta
                oConcreteMember.DisplacementLimitZLocalType = CType(oUIConcreteMember, clsUIMember).DisplacementLimitZLocalType
                oConcreteMember.DisplacementLimitZGlobalType = CType(oUIConcreteMember, clsUIMember).DisplacementLimitZGlobalType
                oConcreteMember.DisplacementLimitZLocalValue = CType(oUIConcreteMember, clsUIMember).DisplacementLimitZLocalValue
                oConcreteMember.DisplacementLimitZGlobalValue = CType(oUIConcreteMember, clsUIMember).DisplacementLimitZGlobalValue
                oConcreteMember.DisplacementLimitZLocalDiv = CType(oUIConcreteMember, clsUIMember).DisplacementLimitZLocalDiv
                oConcreteMember.DisplacementLimitZGlobalDiv = CType(oUIConcreteMember, clsUIMember).DisplacementLimitZGlobalDiv
                oConcreteMember.DisplacementLimitYLocalType = CType(oUIConcreteMember, clsUIMember).DisplacementLimitYLocalType
                oConcreteMember.DisplacementLimitYGlobalType = CType(oUIConcreteMember, clsUIMember).DisplacementLimitYGlobalType
                oConcreteMember.DisplacementLimitYLocalValue = CType(oUIConcreteMember, clsUIMember).DisplacementLimitYLocalValue
                oConcreteMember.DisplacementLimitYGlobalValue = CType(oUIConcreteMember, clsUIMember).DisplacementLimitYGlobalValue
                oConcreteMember.DisplacementLimitYLocalDiv = CType(oUIConcreteMember, clsUIMember).DisplacementLimitYLocalDiv
                oConcreteMember.DisplacementLimitYGlobalDiv = CType(oUIConcreteMember, clsUIMember).DisplacementLimitYGlobalDiv
                oConcreteMember.ShearRebarDiameter = oUIConcreteMember.ShearRebarDiameter
                oConcreteMember.ShearRebarDivision = oUIConcreteMember.ShearRebarDivision
                oConcreteMember.doubleShearRebars = oUIConcreteMember.DoubleShearRebars
                ' Only the concrete and footing branches call RefreshItems on the view; the steel
                ' and timber branches rely on the Refresh at the end.
                Me.oGDIView.RefreshItems()
                oUIConcreteMember = Nothing

            Case TypeOf oUIObject Is clsUIColumnFooting
                Dim oUIColumnFooting As clsUIColumnFooting = CType(oUIObject, clsUIColumnFooting)
                Dim oColumnFooting As clsColumnFooting
                ' The footing is found by its current UI name. Name and Id are then copied onto it
                ' further down.
                oColumnFooting = CType(oModel.GetElement(oUIColumnFooting.Name, "clsColumnFooting"), clsColumnFooting)
                ' The support is not taken from the UI object. It is looked up by name in oModel,
                ' so the footing refers to the model's support instance.
                oColumnFooting.Support = CType(oModel.GetElement(oUIColumnFooting.Support.Name, "clsSupport"), clsSupport)
                oColumnFooting.Lenght = oUIColumnFooting.Lenght
                oColumnFooting.Width = oUIColumnFooting.Width
                oColumnFooting.Thickness = oUIColumnFooting.Thickness
                oColumnFooting.PierLenght = oUIColumnFooting.PierLenght
                oColumnFooting.PierWidth = oUIColumnFooting.PierWidth
                oColumnFooting.Height = oUIColumnFooting.Height
                oColumnFooting.FillHeight = oUIColumnFooting.FillHeight
                oColumnFooting.EarthDensity = oUIColumnFooting.EarthDensity
                oColumnFooting.DryingTime = oUIColumnFooting.DryingTime
                oColumnFooting.GroundLoading = oUIColumnFooting.GroundLoading
                oColumnFooting.BedRock = oUIColumnFooting.BedRock
                oColumnFooting.Theta = oUIColumnFooting.Theta
                oColumnFooting.Friction = oUIColumnFooting.Friction
                oColumnFooting.FrictionAngle = oUIColumnFooting.FrictionAngle
                oColumnFooting.Cu = oUIColumnFooting.Cu
                oColumnFooting.Cohesion = oUIColumnFooting.Cohesion
                oColumnFooting.Drained = oUIColumnFooting.Drained
                oColumnFooting.Material = oUIColumnFooting.Material
                oColumnFooting.RebarMaterial = oUIColumnFooting.RebarMaterial
                oColumnFooting.Name = CType(oUIColumnFooting, JalmeTra.clsUIObject).Name
                oColumnFooting.Id = CType(oUIColumnFooting, JalmeTra.clsUIObject).Id
                ' The UI holds rotation in degrees, and the model stores it in radians.
                oColumnFooting.Rotation = ZenneVan.clsMath.DegreesToRadians(oUIColumnFooting.Rotation)
                oColumnFooting.X = oUIColumnFooting.X
                oColumnFooting.Y = oUIColumnFooting.Y
                oColumnFooting.DuctilityClass = oUIColumnFooting.DuctilityClass
                oColumnFooting.ExposureClass = oUIColumnFooting.ExposureClass
                oColumnFooting.ConcreteCover = oUIColumnFooting.ConcreteCover
                oColumnFooting.ShortTermLoad = oUIColumnFooting.ShortTermLoad
                oColumnFooting.AllowedPressure = oUIColumnFooting.AllowedPressure
                oColumnFooting.UseAllowedPressure = oUIColumnFooting.UseAllowedPressure

                oColumnFooting.PierShearRebarDiameter = oUIColumnFooting.PierShearRebarDiameter
                oColumnFooting.PierShearRebarSpacing = oUIColumnFooting.PierShearRebarSpacing
                oColumnFooting.SlabXRebarZ = oUIColumnFooting.SlabXRebarZ
                oColumnFooting.SlabXRebarY = oUIColumnFooting.SlabXRebarY
                oColumnFooting.SlabXBarTypes = oUIColumnFooting.SlabXBarTypes
                oColumnFooting.SlabYRebarZ = oUIColumnFooting.SlabYRebarZ
                oColumnFooting.SlabYRebarY = oUIColumnFooting.SlabYRebarY
                oColumnFooting.SlabYBarTypes = oUIColumnFooting.SlabYBarTypes
                oColumnFooting.PierRebarZ = oUIColumnFooting.PierRebarZ
                oColumnFooting.PierRebarY = oUIColumnFooting.PierRebarY
                oColumnFooting.PierBarTypes = oUIColumnFooting.PierBarTypes
                oUIColumnFooting = Nothing
                Me.oGDIView.RefreshItems()
            Case TypeOf oUIObject Is clsUISteelMember
                Dim oUISteelMember As clsUISteelMember = CType(oUIObject, clsUISteelMember)
                Dim oSteelMember As clsBeamSteel
                ' Steel and timber members take the shared clsUIMember buckling, support width and
                ' displacement limit settings, plus a few settings of their own.
                oSteelMember = CType(oModel.GetElement(CType(oUISteelMember, JalmeTra.clsUIObject).Name, "clsBeamSteel"), clsBeamSteel)
                oSteelMember.BucklingLenghtY = CType(oUISteelMember, clsUIMember).BucklingLenghtY
                oSteelMember.BucklingLenghtz = CType(oUISteelMember, clsUIMember).BucklingLenghtZ
                oSteelMember.BucklingTypeY = CType(oUISteelMember, clsUIMember).BucklingTypeY
                oSteelMember.BucklingTypeZ = CType(oUISteelMember, clsUIMember).BucklingTypeZ
                oSteelMember.ManualBucklingLenghtY = CType(oUISteelMember, clsUIMember).ManualBucklingLenghtY
                oSteelMember.ManualBucklingLenghtZ = CType(oUISteelMember, clsUIMember).ManualBucklingLenghtZ
                oSteelMember.UseManualBucklingLenghtY = CType(oUISteelMember, clsUIMember).UseManualBucklingLenghtY
                oSteelMember.UseManualBucklingLenghtZ = CType(oUISteelMember, clsUIMember).UseManualBucklingLenghtZ
                oSteelMember.UseManualLTBUpper = CType(oUISteelMember, clsUIMember).UseManualLTBUpper
                oSteelMember.UseManualLTBLower = CType(oUISteelMember, clsUIMember).UseManualLTBLower
                oSteelMember.MemberSupportWidth = CType(oUISteelMember, clsUIMember).MemberSupportWidth
                oSteelMember.OtherSupportWidth = CType(oUISteelMember, clsUIMember).OtherSupportWidth
                oSteelMember.UseManualMemberwidth = CType(oUISteelMember, clsUIMember).UseManualMemberwidth
                oSteelMember.LTBucklingLenghtUpper = CType(oUISteelMember, clsUIMember).LTBucklingLenghtUpper
                oSteelMember.LTBucklingTypeUpper = CType(oUISteelMember, clsUIMember).LTBucklingTypeUpper
                oSteelMember.LTBucklingLenghtLower = CType(oUISteelMember, clsUIMember).LTBucklingLenghtLower
                oSteelMember.LTBucklingTypeLower = CType(oUISteelMember, clsUIMember).LTBucklingTypeLower
                oSteelMember.UsePlasticTheory = oUISteelMember.UsePlasticTheory
                oSteelMember.LoadLevel = CType(oUISteelMember, clsUIMember).LoadLevel
                oSteelMember.DisplacementLimitZLocalType = CType(oUISteelMember, clsUIMember).DisplacementLimitZLocalType
                oSteelMember.DisplacementLimitZGlobalType = CType(oUISteelMember, clsUIMember).DisplacementLimitZGlobalType
                oSteelMember.DisplacementLimitZLocalValue = CType(oUISteelMember, clsUIMember).DisplacementLimitZLocalValue
                oSteelMember.DisplacementLimitZGlobalValue = CType(oUISteelMember, clsUIMember).DisplacementLimitZGlobalValue
                oSteelMember.DisplacementLimitZLocalDiv = CType(oUISteelMember, clsUIMember).DisplacementLimitZLocalDiv
                oSteelMember.DisplacementLimitZGlobalDiv = CType(oUISteelMember, clsUIMember).DisplacementLimitZGlobalDiv
                oSteelMember.DisplacementLimitYLocalType = CType(oUISteelMember, clsUIMember).DisplacementLimitYLocalType
                oSteelMember.DisplacementLimitYGlobalType = CType(oUISteelMember, clsUIMember).DisplacementLimitYGlobalType
                oSteelMember.DisplacementLimitYLocalValue = CType(oUISteelMember, clsUIMember).DisplacementLimitYLocalValue
                oSteelMember.DisplacementLimitYGlobalValue = CType(oUISteelMember, clsUIMember).DisplacementLimitYGlobalValue
                oSteelMember.DisplacementLimitYLocalDiv = CType(oUISteelMember, clsUIMember).DisplacementLimitYLocalDiv
                oSteelMember.DisplacementLimitYGlobalDiv = CType(oUISteelMember, clsUIMember).DisplacementLimitYGlobalDiv
            Case TypeOf oUIObject Is clsUITimberMember
                Dim oUITimberMember As clsUITimberMember = CType(oUIObject, clsUITimberMember)
                Dim oTimberMember As clsBeamTimber
                ' Apart from the shared member settings, the timber branch also copies floor, load
                ' duration and service class data.
                oTimberMember = CType(oModel.GetElement(CType(oUITimberMember, JalmeTra.clsUIObject).Name, "clsBeamTimber"), clsBeamTimber)
                oTimberMember.BucklingLenghtY = CType(oUITimberMember, clsUIMember).BucklingLenghtY
                oTimberMember.BucklingLenghtz = CType(oUITimberMember, clsUIMember).BucklingLenghtZ
                oTimberMember.BucklingTypeY = CType(oUITimberMember, clsUIMember).BucklingTypeY
                oTimberMember.BucklingTypeZ = CType(oUITimberMember, clsUIMember).BucklingTypeZ
                oTimberMember.ManualBucklingLenghtY = CType(oUITimberMember, clsUIMember).ManualBucklingLenghtY
                oTimberMember.ManualBucklingLenghtZ = CType(oUITimberMember, clsUIMember).ManualBucklingLenghtZ
                oTimberMember.UseManualBucklingLenghtY = CType(oUITimberMember, clsUIMember).UseManualBucklingLenghtY
                oTimberMember.UseManualBucklingLenghtZ = CType(oUITimberMember, clsUIMember).UseManualBucklingLenghtZ
                oTimberMember.LTBucklingLenghtUpper = CType(oUITimberMember, clsUIMember).LTBucklingLenghtUpper
                oTimberMember.LTBucklingTypeUpper = CType(oUITimberMember, clsUIMember).LTBucklingTypeUpper
                oTimberMember.LTBucklingLenghtLower = CType(oUITimberMember, clsUIMember).LTBucklingLenghtLower
                oTimberMember.LTBucklingTypeLower = CType(oUITimberMember, clsUIMember).LTBucklingTypeLower
                oTimberMember.UseManualLTBUpper = CType(oUITimberMember, clsUIMember).UseManualLTBUpper
                oTimberMember.UseManualLTBLower = CType(oUITimberMember, clsUIMember).UseManualLTBLower
                oTimberMember.LoadLevel = CType(oUITimberMember, clsUIMember).LoadLevel

                oTimberMember.FloorMaterial = oUITimberMember.FloorMaterial
                oTimberMember.FloorBeam = oUITimberMember.FloorBeam
                oTimberMember.FloorWidth = oUITimberMember.FloorWidth
                oTimberMember.GlueConnection = oUITimberMember.GlueConnection
                oTimberMember.DistanceBetweenBeams = oUITimberMember.DistanceBetweenBeams
                oTimberMember.FloorSupportedOnFourSides = oUITimberMember.FloorSupportedOnFourSides
                oTimberMember.FloorSlabThickness = oUITimberMember.FloorSlabThickness
                oTimberMember.FloorStiffeners = oUITimberMember.FloorStiffeners
                oTimberMember.FinishingAgainstMoisture = oUITimberMember.FinishingAgainstMoisture
                oTimberMember.LoadDuration = oUITimberMember.LoadDuration
                oTimberMember.ServiceClass = oUITimberMember.ServiceClass


                oTimberMember.MemberSupportWidth = CType(oUITimberMember, clsUIMember).MemberSupportWidth
                oTimberMember.OtherSupportWidth = CType(oUITimberMember, clsUIMember).OtherSupportWidth
                oTimberMember.UseManualMemberwidth = CType(oUITimberMember, clsUIMember).UseManualMemberwidth
                oTimberMember.DisplacementLimitZLocalType = CType(oUITimberMember, clsUIMember).DisplacementLimitZLocalType
                oTimberMember.DisplacementLimitZGlobalType = CType(oUITimberMember, clsUIMember).DisplacementLimitZGlobalType
                oTimberMember.DisplacementLimitZLocalValue = CType(oUITimberMember, clsUIMember).DisplacementLimitZLocalValue
                oTimberMember.DisplacementLimitZGlobalValue = CType(oUITimberMember, clsUIMember).DisplacementLimitZGlobalValue
                oTimberMember.DisplacementLimitZLocalDiv = CType(oUITimberMember, clsUIMember).DisplacementLimitZLocalDiv
                oTimberMember.DisplacementLimitZGlobalDiv = CType(oUITimberMember, clsUIMember).DisplacementLimitZGlobalDiv
                oTimberMember.DisplacementLimitYLocalType = CType(oUITimberMember, clsUIMember).DisplacementLimitYLocalType
                oTimberMember.DisplacementLimitYGlobalType = CType(oUITimberMember, clsUIMember).DisplacementLimitYGlobalType
                oTimberMember.DisplacementLimitYLocalValue = CType(oUITimberMember, clsUIMember).DisplacementLimitYLocalValue
                oTimberMember.DisplacementLimitYGlobalValue = CType(oUITimberMember, clsUIMember).DisplacementLimitYGlobalValue
                oTimberMember.DisplacementLimitYLocalDiv = CType(oUITimberMember, clsUIMember).DisplacementLimitYLocalDiv
                oTimberMember.DisplacementLimitYGlobalDiv = CType(oUITimberMember, clsUIMember).DisplacementLimitYGlobalDiv
        End Select
        ' This runs after every branch, and also when no case matched.
        CType(oGDIView, System.Windows.Forms.Control).Refresh()
    End Sub

    ''' <summary>
    ''' Turns a semicolon-separated list of integers into six release flags. Each token is trimmed
    ''' and parsed with Convert.ToInt32, so a non-numeric token raises a FormatException. Positions
    ''' without a token stay 0 and become False. "1;0;1" gives True, False, True, False, False,
    ''' False.
    ''' </summary>
    Private Function GetReleasesWithString(ByVal szReleases As String) As Boolean()
        Dim szTmpReleases As String()
        Dim nTmpreleases(5) As Integer
        szTmpReleases = szReleases.Split(";"c)
        For i As Integer = 0 To 5
            nTmpreleases(i) = 0
        Next
        ' Tokens fill positions from 0 in order. The six-slot array holds at most six tokens.
        For i As Integer = 0 To szTmpReleases.GetUpperBound(0)
            nTmpreleases(i) = Convert.ToInt32(szTmpReleases(i).Trim)
        Next i
        Dim bReturn(5) As Boolean
        ' Only the value 1 maps to True; 0, 2 or -1 all map to False.
        For i As Integer = 0 To 5
            bReturn(i) = IntegerToBoolean(nTmpreleases(i))
        Next
        Return bReturn

    End Function

    ''' <summary>
    ''' Strict test for 1, used to turn parsed release integers into flags.
    ''' </summary>
    Private Function IntegerToBoolean(ByVal nState As Integer) As Boolean
        If nState = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Scans oModel.Elements in order and returns the first clsMember whose name equals szName,
    ''' comparing case-sensitively. Returns Nothing when no member matches.
    ''' </summary>
    Private Function GetModelMemberWithName(ByVal szName As String) As clsMember
        For Each oElement As Object In oModel.Elements
            If TypeOf oElement Is clsMember Then
                ' name is resolved late-bound on an Object, so a member without a name property
                ' would fail here at run time.
                If oElement.name.Equals(szName) Then Return CType(oElement, clsMember)
            End If
        Next
        Return Nothing
    End Function
#Region "Control Utility"
    ''' <summary>
    ''' Returns True when any member in DataModel.MemberList already carries this name. The three
    ''' functions below do the same for nodes, supports and column footings, each checking only its
    ''' own list.
    ''' </summary>
    Public Function CheckMemberName(ByVal Name As String) As Boolean
        For Each oMemberData As clsUIMember In Me.DataModel.MemberList
            If oMemberData.Name = Name Then Return True
        Next
        Return False
    End Function
    Public Function CheckNodeName(ByVal Name As String) As Boolean
        For Each oNodeData As clsUINode In Me.DataModel.NodeList
            If oNodeData.Name = Name Then Return True
        Next
        Return False
    End Function
    Public Function CheckSupportName(ByVal Name As String) As Boolean
        For Each oSupportData As clsUISupport In Me.DataModel.SupportList
            If oSupportData.Name = Name Then Return True
        Next
        Return False
    End Function
    Public Function CheckFootingName(ByVal Name As String) As Boolean
        For Each oColumnFooting As clsUIColumnFooting In Me.DataModel.ColumnFootingList
            If oColumnFooting.Name = Name Then Return True
        Next
        Return False
    End Function

#End Region

End Class
