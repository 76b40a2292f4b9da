' Breaks a beam into child beams at its intermediate nodes, and provides the geometry and load
' helpers used alongside that split. SplitMember walks the member's intermediate nodes in key
' order and starts each new segment at the node where the previous one ended. It copies the
' parent's properties onto each segment and appends to the caller's point list two calculation
' distances that straddle each node. The remaining helpers locate points measured from either end
' of a member, match a node to a distance, and keep running maxima of load magnitudes on oModel.
Option Explicit On

Imports ZenneVan
Imports BrimevioFileIO
Imports JalmeTra


Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Records positions just before and just after a node, so a node at 2.5 adds 2.499 and 2.501.
    ''' Contains compares Doubles exactly, so only identical values are skipped.
    ''' </summary>
    Private Sub AddNodeCalculationDistancesToList(ByVal dDistance As Double, ByVal oList As List(Of Double))
        Dim dDist1 As Double = dDistance - 0.001
        Dim dDist2 As Double = dDistance + 0.001
        If Not oList.Contains(dDist1) Then
            oList.Add(dDist1)
        End If
        If Not oList.Contains(dDist2) Then
            oList.Add(dDist2)
        End If
    End Sub

    '-----------------------------------------------------------------
    'DESCRIPTION:   Splits a member into segments based on the positions
    '               midspan nodes have been placed.
    '-----------------------------------------------------------------
    Public Sub SplitMember(ByVal oMember As clsBeam, ByRef oPointList As List(Of Double))
        Dim oStartNode As clsNode = oMember.StartNode
        Dim oEndNode As clsNode = Nothing
        ' The SortedList keeps keys in ascending order, so Values(i) and Keys(i) pair up and the
        ' segments come out in key order.
        Dim oIntermediateNodes As SortedList(Of Double, clsNode) = oMember.IntermediateNodes
        'Loop through the intermediate node, and create beams for each segment
        For i As Integer = 0 To oIntermediateNodes.Count - 1
            oEndNode = oIntermediateNodes.Values(i)
            Dim oNewBeam As New clsBeam
            oNewBeam.StartNode = oStartNode
            oNewBeam.EndNode = oEndNode
            oNewBeam.ParentMember = oMember
            ' Only the first segment takes the member's start release, and the last segment takes
            ' the end release. With no intermediate nodes the loop is skipped, and one child is
            ' created from the start node to the end node, named with "_0".
            If i = 0 Then
                oNewBeam.StartRelease = oMember.StartRelease
            End If
            CopyBeamProperties(oMember, oNewBeam, i)
            'Add the distance to the point list
            AddNodeCalculationDistancesToList(oIntermediateNodes.Keys(i), oPointList)
            oStartNode = oEndNode

            ' ChildMembers is created on first use, and new segments are appended to any children
            ' already present.
            If oMember.ChildMembers Is Nothing Then oMember.ChildMembers = New List(Of clsBeam)
            oMember.ChildMembers.Add(oNewBeam)
            oNewBeam = Nothing
        Next
        'Add the last segment from the last node to the end node
        Dim oLastBeam As New clsBeam
        oLastBeam.StartNode = oStartNode
        oLastBeam.EndNode = oMember.EndNode
        oLastBeam.ParentMember = oMember
        oLastBeam.EndRelease = oMember.EndRelease
        ' The last segment's index equals the node count, so two intermediate nodes give the names
        ' Name_0, Name_1 and Name_2.
        CopyBeamProperties(oMember, oLastBeam, oIntermediateNodes.Count)
        If oMember.ChildMembers Is Nothing Then oMember.ChildMembers = New List(Of clsBeam)
        oMember.ChildMembers.Add(oLastBeam)
    End Sub

    ''' <summary>
    ''' Nodes and releases are left for the caller to set; only the shared properties and the
    ''' indexed name are assigned here.
    ''' </summary>
    Private Sub CopyBeamProperties(ByVal oFromBeam As clsBeam, ByVal oToBeam As clsBeam, ByVal nIndex As Integer)
        oToBeam.Material = oFromBeam.Material
        oToBeam.Model = oFromBeam.Model
        oToBeam.Name = oFromBeam.Name & "_" & nIndex
        oToBeam.RotationAngle = oFromBeam.RotationAngle
        oToBeam.Section = oFromBeam.Section
        oToBeam.SpaceBase = oFromBeam.SpaceBase
    End Sub

    ''' <summary>
    ''' From Start, the point is oStartPoint plus dPosition times the vector's components; from End,
    ''' that offset is subtracted from oEndPoint instead.
    ''' </summary>
    Private Function GetPointAtDistance(ByVal oStartPoint As clsPoint3D, ByVal oEndPoint As clsPoint3D, ByVal dPosition As Double, ByVal nPositionFrom As clsMember.MemberEnds) As clsPoint3D
        Dim oVector As New clsVector3D(oStartPoint, oEndPoint, True)
        Dim oPoint As clsPoint3D = Nothing
        If nPositionFrom = clsMember.MemberEnds.Start Then
            oPoint = New clsPoint3D(oStartPoint.x + oVector.i * dPosition, oStartPoint.y + oVector.j * dPosition, oStartPoint.z + oVector.k * dPosition)
        Else
            oPoint = New clsPoint3D(oEndPoint.x - oVector.i * dPosition, oEndPoint.y - oVector.j * dPosition, oEndPoint.z - oVector.k * dPosition)
        End If
        Return oPoint
    End Function


    ''' <summary>
    ''' Keys are compared with the distance as measured from the start. A distance from End is first
    ''' converted, so with length 10 and distance 2, a key within GeometryTolerance of 8 matches.
    ''' Returns the first match, or Nothing for an empty list or no match.
    ''' </summary>
    Private Function GetNodeCloseToDistance(ByVal oNodeList As SortedList(Of Double, clsNode), ByVal dDistance As Double, ByVal nFromEnd As clsMember.MemberEnds, ByVal dMemberLength As Double) As clsNode
        If oNodeList.Count = 0 Then
            Return Nothing
        End If
        For Each dKey As Double In oNodeList.Keys
            If nFromEnd = clsMember.MemberEnds.Start Then
                If Math.Abs(dKey - dDistance) < DesignCode.GeometryTolerance Then
                    Return oNodeList.Item(dKey)
                End If
            Else
                If Math.Abs(dKey - (dMemberLength - dDistance)) < DesignCode.GeometryTolerance Then
                    Return oNodeList.Item(dKey)
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same stepping as GetPointAtDistance, but it uses the caller's vector instead of building one
    ''' from the two points.
    ''' </summary>
    Private Function GetLoadPoint(ByVal oMemberStartPoint As clsPoint3D, ByVal oMemberEndPoint As clsPoint3D, ByVal oMemberUnitVector As clsVector3D, ByVal nPositionOnMember As Double, ByVal nFromEnd As clsMember.MemberEnds) As clsPoint3D
        Dim oPoint As clsPoint3D
        If nFromEnd = clsMember.MemberEnds.Start Then
            oPoint = New clsPoint3D(oMemberStartPoint.x + nPositionOnMember * oMemberUnitVector.i, oMemberStartPoint.y + nPositionOnMember * oMemberUnitVector.j, oMemberStartPoint.z + nPositionOnMember * oMemberUnitVector.k)
        Else
            oPoint = New clsPoint3D(oMemberEndPoint.x - nPositionOnMember * oMemberUnitVector.i, oMemberEndPoint.y - nPositionOnMember * oMemberUnitVector.j, oMemberEndPoint.z - nPositionOnMember * oMemberUnitVector.k)
        End If
        Return oPoint
    End Function

    ''' <summary>
    ''' Keeps a running maximum of magnitudes, so a force of -12 raises a stored 10 to 12.
    ''' </summary>
    Private Sub SetLargestPointForceValue(ByVal dForce As Double)
        If Math.Abs(dForce) > oModel.MaxPointForceValue Then
            oModel.MaxPointForceValue = Math.Abs(dForce)
        End If
    End Sub

    ''' <summary>
    ''' Same running maximum of magnitudes, applied to continuous loads.
    ''' </summary>
    Private Sub SetLargestContinuousLoadValue(ByVal dLoad As Double)
        If Math.Abs(dLoad) > oModel.MaxContinuousLoadValue Then
            oModel.MaxContinuousLoadValue = Math.Abs(dLoad)
        End If
    End Sub

End Class
