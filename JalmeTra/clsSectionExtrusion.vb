' Sweeps a cross section's outline from a start point to an end point and turns the result into
' drawable geometry: triangle strips in AddD3DDrawObjects, four-corner polygons in
' AddGDIDrawObjects. Both paths build the same local frame, made of the member axis from start to
' end plus two cross axes from GetSpaceBase, on which each section segment's x and y coordinates
' are laid out. The section may taper, since at the end point its coordinates are multiplied by
' the section's EndScaleFactor. Length is recomputed whenever either end point is set, and the
' triangle path divides it into DisplayStacks steps. Polygon colors come from ColorOverride, then
' Material, then a fixed default.
Imports System.Drawing

Public Class clsSectionExtrusion


    Private _oStartPoint As ZenneVan.clsPoint3D
    Private _oEndPoint As ZenneVan.clsPoint3D
    Private _oSection As clsSection
    Private _nLength As Double
    Private _oMaterial As clsMaterial = Nothing
    ''' <summary>
    ''' Color.Empty means no override, in which case SetPolygonColor falls back to Material.
    ''' </summary>
    Private _oColorOverride As Color = Color.Empty
    Private _nRotationAngle As Double = 0
    ''' <summary>
    ''' Number of steps along the length in the triangle path. It divides both the length and the
    ''' taper, so zero gives an infinite or NaN step.
    ''' </summary>
    Private _nDisplayStacks As Integer = 3
    Private _eShadingMode As clsSection.SectionShadingModes = clsSection.SectionShadingModes.Flat
    Private _eFaceNormalDirection As FaceNormalDirections = FaceNormalDirections.Outside
    Private _eCullingMode As clsSection.CullingModes = clsSection.CullingModes.None
    Private _bDrawXaxisLine As Boolean = False
    ''' <summary>
    ''' Declared as Object. AddGDIDrawObjects casts it to clsModelObject and reads Name and id from
    ''' it late-bound.
    ''' </summary>
    Private _oModelElement As Object = Nothing


    Public Enum FaceNormalDirections
        Outside
        Inside
    End Enum


    Public Property StartPoint() As ZenneVan.clsPoint3D
        Get
            Return _oStartPoint
        End Get
        Set(ByVal value As ZenneVan.clsPoint3D)
            _oStartPoint = value
            ' Recomputed on each end point change, so Length follows the points without a separate
            ' call.
            SetLength()
        End Set
    End Property

    Public Property EndPoint() As ZenneVan.clsPoint3D
        Get
            Return _oEndPoint
        End Get
        Set(ByVal value As ZenneVan.clsPoint3D)
            _oEndPoint = value
            SetLength()
        End Set
    End Property

    Public Property Section() As clsSection
        Get
            Return _oSection
        End Get
        Set(ByVal value As clsSection)
            _oSection = value
        End Set
    End Property

    Public ReadOnly Property Length() As Double
        Get
            Return _nLength
        End Get
    End Property

    ''' <summary>
    ''' Computes the straight-line distance between the end points; for example, (0,0,0) to (3,4,0)
    ''' gives 5. While either point is Nothing, the exception is swallowed and Length keeps its
    ''' previous value, which is 0 at first.
    ''' </summary>
    Private Sub SetLength()
        Try
            Dim dx As Double = _oEndPoint.x - _oStartPoint.x
            Dim dy As Double = _oEndPoint.y - _oStartPoint.y
            Dim dz As Double = _oEndPoint.z - _oStartPoint.z
            _nLength = System.Math.Sqrt(dx * dx + dy * dy + dz * dz)

        Catch
        End Try
    End Sub

    Public Property Material() As clsMaterial
        Get
            Return _oMaterial
        End Get
        Set(ByVal value As clsMaterial)
            _oMaterial = value
        End Set
    End Property

    Public Property ColorOverride() As Color
        Get
            Return _oColorOverride
        End Get
        Set(ByVal value As Color)
            _oColorOverride = value
        End Set
    End Property

    Public Property RotationAngle() As Double
        Get
            Return _nRotationAngle
        End Get
        Set(ByVal value As Double)
            _nRotationAngle = value
        End Set
    End Property


    Public Property DisplayStacks() As Integer
        Get
            Return _nDisplayStacks
        End Get
        Set(ByVal value As Integer)
            _nDisplayStacks = value
        End Set
    End Property

    Public Property ShadingMode() As clsSection.SectionShadingModes
        Get
            Return _eShadingMode
        End Get
        Set(ByVal value As clsSection.SectionShadingModes)
            _eShadingMode = value
        End Set
    End Property

    Public Property FaceNormalDirection() As FaceNormalDirections
        Get
            Return _eFaceNormalDirection
        End Get
        Set(ByVal value As FaceNormalDirections)
            _eFaceNormalDirection = value
        End Set
    End Property

    Public Property CullingMode() As clsSection.CullingModes
        Get
            Return _eCullingMode
        End Get
        Set(ByVal value As clsSection.CullingModes)
            _eCullingMode = value
        End Set
    End Property

    Public Property DrawXaxisLine() As Boolean
        Get
            Return _bDrawXaxisLine
        End Get
        Set(ByVal value As Boolean)
            _bDrawXaxisLine = value
        End Set
    End Property

    Public Property ModelElement() As Object
        Get
            Return _oModelElement
        End Get
        Set(ByVal value As Object)
            _oModelElement = value
        End Set
    End Property

    Public Sub AddD3DDrawObjects(ByVal colObjects As ArrayList, ByVal oGravityVector As ZenneVan.clsVector3D, ByVal oVerticalBarFlangeDirection As ZenneVan.clsVector3D)
        Dim oXvector As New ZenneVan.clsVector3D(_oStartPoint, _oEndPoint, True)
        ' The first two vectors returned become the cross axes on which section x and y are
        ' placed. Their orientation depends on the gravity vector, the flange direction and
        ' RotationAngle.
        Dim oBase() As ZenneVan.clsVector3D = ZenneVan.clsMatrixTools.GetSpaceBase(oXvector, oGravityVector, oVerticalBarFlangeDirection, _nRotationAngle)
        Dim oYvector As ZenneVan.clsVector3D = oBase(0)
        Dim oZvector As ZenneVan.clsVector3D = oBase(1)

        ' Sets the step along the axis per ring; the last ring, at i = DisplayStacks, lies i *
        ' scale = Length from the start.
        Dim scale As Double = _nLength / _nDisplayStacks
        ' Sets the drop in section size per ring. Ring i is drawn at 1 - i * endScaleFactor, so
        ' ring 0 is full size and the last ring is EndScaleFactor. For example, EndScaleFactor 0.5
        ' with three stacks gives scales 1, 0.833, 0.667 and 0.5.
        Dim endScaleFactor As Double = (1 - _oSection.EndScaleFactor) / _nDisplayStacks

        ' Builds one strip per outline segment, each added to colObjects as its own buffer.
        For Each oSegment As clsSegment In _oSection.Shape.Segments
            Dim colTriangleVertices As New clsTriangleBuffer
            colTriangleVertices.TriangleType = clsTriangleBuffer.TriangleTypes.Strip
            ' Produces DisplayStacks + 1 rings of two vertices each, so the default of three
            ' stacks gives eight vertices and six triangles per strip.
            For i As Integer = 0 To _nDisplayStacks

                ' Point on the member axis at ring i, around which both segment ends are offset.
                Dim p0 As New ZenneVan.clsPoint3D(_oStartPoint.x + i * oXvector.i * scale, _
                                    _oStartPoint.y + i * oXvector.j * scale, _
                                    _oStartPoint.z + i * oXvector.k * scale)

                'calculate start point on coordinate axes
                Dim yVector As ZenneVan.clsVector3D = ZenneVan.clsMatrixTools.VectorSum(oYvector, oZvector, oSegment.StartPoint.x * (1 - i * endScaleFactor), oSegment.StartPoint.y * (1 - i * endScaleFactor))
                Dim p1 As New ZenneVan.clsPoint3D(p0.x + yVector.i, p0.y + yVector.j, p0.z + yVector.k)


                'calculate end point on coordinate axes
                Dim zVector As ZenneVan.clsVector3D = ZenneVan.clsMatrixTools.VectorSum(oYvector, oZvector, oSegment.EndPoint.x * (1 - i * endScaleFactor), oSegment.EndPoint.y * (1 - i * endScaleFactor))
                Dim p3 As New ZenneVan.clsPoint3D(p0.x + zVector.i, p0.y + zVector.j, p0.z + zVector.k)

                Dim extrusionNormal As ZenneVan.clsVector3D = Nothing
                Dim faceNormal As ZenneVan.clsVector3D = Nothing

                ' In Flat mode, pNext is p3 shifted by oXvector. The cross product of the vectors
                ' from pNext to p1 and to p3 is perpendicular to the face between the segment and
                ' the axis direction, and both vertices get that one normal so the face shades
                ' evenly.
                If _eShadingMode = clsSection.SectionShadingModes.Flat Then
                    Dim pNext As New ZenneVan.clsPoint3D(p3.x + oXvector.i, p3.y + oXvector.j, p3.z + oXvector.k)
                    Dim vChecker1 As New ZenneVan.clsVector3D(pNext, p1, False)
                    Dim vChecker2 As New ZenneVan.clsVector3D(pNext, p3, False)
                    faceNormal = ZenneVan.clsMatrixTools.CrossProducts(vChecker1, vChecker2, True)

                    extrusionNormal = faceNormal
                Else
                    ' In the other modes each vertex gets its own normal, built from the axis
                    ' point p0 toward that vertex, so shading varies around the outline.
                    faceNormal = New ZenneVan.clsVector3D(p0, p1, True)
                    extrusionNormal = New ZenneVan.clsVector3D(p0, p3, True)
                End If

                ' Outside adds p3 then p1. Inside reverses both that order, which flips the
                ' strip's winding, and the normals.
                If _eFaceNormalDirection = FaceNormalDirections.Outside Then
                    colTriangleVertices.VertexList.Add(New clsVertex(p3, extrusionNormal))
                    colTriangleVertices.VertexList.Add(New clsVertex(p1, faceNormal))
                Else
                    colTriangleVertices.VertexList.Add(New clsVertex(p1, faceNormal.OppositeDirectionVector))
                    colTriangleVertices.VertexList.Add(New clsVertex(p3, extrusionNormal.OppositeDirectionVector))
                End If


            Next
            colObjects.Add(colTriangleVertices)
        Next
    End Sub

    ''' <summary>
    ''' Appends one four-corner polygon per section segment to aPolygons. It then adds an end cap
    ''' and a start cap when the section's FillEnds is set, and a member line when DrawXaxisLine is
    ''' set. nNextIndex is the first free slot, the array grows one slot at a time, and the return
    ''' value is the next free slot. For example, nNextIndex 10 with four segments puts side
    ''' polygons at 10 to 13; FillEnds then puts caps at 14 and 15, the axis line goes to 16, and 17
    ''' is returned.
    ''' </summary>
    Public Function AddGDIDrawObjects(ByRef aPolygons() As clsGDIDrawObject, ByVal oGravityVector As ZenneVan.clsVector3D, ByVal oVerticalBarFlangeDirection As ZenneVan.clsVector3D, ByVal nNextIndex As Integer) As Integer

        Dim oXvector As New ZenneVan.clsVector3D(_oStartPoint, _oEndPoint, True)
        Dim oBase() As ZenneVan.clsVector3D = ZenneVan.clsMatrixTools.GetSpaceBase(oXvector, oGravityVector, oVerticalBarFlangeDirection, _nRotationAngle)
        Dim oYvector As ZenneVan.clsVector3D = oBase(0)
        Dim oZvector As ZenneVan.clsVector3D = oBase(1)


        ' One slot per segment, filled in segment order and used only for the caps.
        Dim aStartPoints(_oSection.Shape.Segments.Count - 1) As ZenneVan.clsPoint3D
        Dim aEndPoints(_oSection.Shape.Segments.Count - 1) As ZenneVan.clsPoint3D
        Dim nCounter As Integer = 0

        Dim dEndScale As Double = _oSection.EndScaleFactor

        For Each oSegment As clsSegment In _oSection.Shape.Segments
            ' P0 is the segment's end point at full size around the start point.
            Dim oPoint As ZenneVan.clsVector3D = ZenneVan.clsMatrixTools.VectorSum(oYvector, oZvector, oSegment.EndPoint.x, oSegment.EndPoint.y)
            Dim P0 As New ZenneVan.clsPoint3D(_oStartPoint.x + oPoint.i, _oStartPoint.y + oPoint.j, _oStartPoint.z + oPoint.k)
            aStartPoints(nCounter) = P0

            ' P1 is that same end point scaled by EndScaleFactor around the end point. P3 and P2
            ' below do the same for the segment's start point, so P0, P1, P3, P2 walk around the
            ' side face.
            Dim oPoint1 As ZenneVan.clsVector3D = ZenneVan.clsMatrixTools.VectorSum(oYvector, oZvector, oSegment.EndPoint.x * dEndScale, oSegment.EndPoint.y * dEndScale)
            Dim P1 As New ZenneVan.clsPoint3D(_oEndPoint.x + oPoint1.i, _oEndPoint.y + oPoint1.j, _oEndPoint.z + oPoint1.k)
            aEndPoints(nCounter) = P1

            Dim oPoint2 As ZenneVan.clsVector3D = ZenneVan.clsMatrixTools.VectorSum(oYvector, oZvector, oSegment.StartPoint.x * dEndScale, oSegment.StartPoint.y * dEndScale)
            Dim P3 As New ZenneVan.clsPoint3D(_oEndPoint.x + oPoint2.i, _oEndPoint.y + oPoint2.j, _oEndPoint.z + oPoint2.k)

            Dim oPoint3 As ZenneVan.clsVector3D = ZenneVan.clsMatrixTools.VectorSum(oYvector, oZvector, oSegment.StartPoint.x, oSegment.StartPoint.y)
            Dim P2 As New ZenneVan.clsPoint3D(_oStartPoint.x + oPoint3.i, _oStartPoint.y + oPoint3.j, _oStartPoint.z + oPoint3.k)

            ' Grows the array to include index nNextIndex, keeping earlier entries.
            ReDim Preserve aPolygons(nNextIndex)

            Dim oPolygon As New clsPolygon(P0, P1, P3, P2, "")
            ' Throws InvalidCastException when ModelElement holds anything other than a
            ' clsModelObject; Nothing casts to Nothing.
            oPolygon.ModelElementReference = CType(_oModelElement, clsModelObject)

            SetPolygonColor(oPolygon)
            aPolygons(nNextIndex) = oPolygon

            nNextIndex += 1

            nCounter += 1
        Next

        If _oSection.FillEnds Then
            ReDim Preserve aPolygons(nNextIndex)
            Dim aEndPointList As New Generic.List(Of ZenneVan.clsPoint3D)
            ' The end cap uses only each segment's end point, one vertex per segment, in segment
            ' order.
            For i As Integer = 0 To aEndPoints.GetUpperBound(0)
                Dim oPoint As ZenneVan.clsPoint3D = aEndPoints(i)
                aEndPointList.Add(oPoint)
            Next
            Dim oEndPolygon As New clsPolygon(aEndPointList)
            oEndPolygon.ModelElementReference = CType(_oModelElement, clsModelObject)
            SetPolygonColor(oEndPolygon)
            aPolygons(nNextIndex) = oEndPolygon

            nNextIndex += 1
            ReDim Preserve aPolygons(nNextIndex)

            Dim aStartPointList As New Generic.List(Of ZenneVan.clsPoint3D)
            ' The start cap lists its vertices in reverse, so its winding runs opposite to the end
            ' cap's.
            For i As Integer = aStartPoints.GetUpperBound(0) To 0 Step -1
                Dim oPoint As ZenneVan.clsPoint3D = aStartPoints(i)
                aStartPointList.Add(oPoint)
            Next
            Dim oStartPolygon As New clsPolygon(aStartPointList)
            oStartPolygon.ModelElementReference = CType(_oModelElement, clsModelObject)

            SetPolygonColor(oStartPolygon)
            aPolygons(nNextIndex) = oStartPolygon
        End If

        If _bDrawXaxisLine Then
            ' nNextIndex still points at the start cap's slot, so it must move past it first.
            If _oSection.FillEnds Then
                nNextIndex += 1
            End If
            ReDim Preserve aPolygons(nNextIndex)
            Dim oMemberLine As New clsMemberLine
            oMemberLine.ModelElementReference = CType(_oModelElement, clsModelObject)
            ' These are the same point objects as StartPoint and EndPoint, not copies, so rotating
            ' the line's points changes this extrusion's end points as well.
            oMemberLine.Points.Add(_oStartPoint)
            oMemberLine.Points.Add(_oEndPoint)
            ' These late-bound reads throw when ModelElement is Nothing.
            oMemberLine.Name = CStr(_oModelElement.Name)
            oMemberLine.Id = CLng(_oModelElement.id)
            aPolygons(nNextIndex) = oMemberLine
        End If

        ' With neither caps nor line, nNextIndex already points past the last side polygon.
        ' Otherwise it still points at the last slot written, so one is added.
        If Not _oSection.FillEnds AndAlso Not _bDrawXaxisLine Then Return nNextIndex
        Return nNextIndex + 1
    End Function

    ''' <summary>
    ''' Uses ColorOverride when it is not Color.Empty, otherwise the material's color, and otherwise
    ''' an opaque default of RGB 120, 120, 170.
    ''' </summary>
    Private Sub SetPolygonColor(ByVal oPolygon As clsPolygon)
        If _oColorOverride <> Color.Empty Then
            oPolygon.Color = _oColorOverride
        Else
            If Material Is Nothing Then
                oPolygon.Color = Color.FromArgb(255, 120, 120, 170)
            Else
                oPolygon.Color = _oMaterial.Color
            End If
        End If
    End Sub

End Class
