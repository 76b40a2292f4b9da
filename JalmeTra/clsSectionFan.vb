Imports ZenneVan
''' <summary>
'''  Represents a section extruded so that it may be drawn as a filled face at the end of a bar
''' </summary>
''' <remarks></remarks>
Public Class clsSectionFan
    Private _oCenterPoint As clsPoint3D
    Private _oSection As clsSection
    Private _nRotationAngle As Double = 0
    Private _oNormalVector As New clsVector3D(0, 0, 1, False)

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Point at which end section is centred on Bar
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CenterPoint() As clsPoint3D
        Get
            Return _oCenterPoint
        End Get
        Set(ByVal value As clsPoint3D)
            _oCenterPoint = value
        End Set
    End Property
    ''' <summary>
    ''' Section type used to construct end
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Section() As clsSection
        Get
            Return _oSection
        End Get
        Set(ByVal value As clsSection)
            _oSection = value
        End Set
    End Property
    ''' <summary>
    ''' Amount of rotation about the normal
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RotationAngle() As Double
        Get
            Return _nRotationAngle
        End Get
        Set(ByVal value As Double)
            _nRotationAngle = value
        End Set
    End Property
    ''' <summary>
    ''' Vector normal to plane of section shape
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NormalVector() As clsVector3D
        Get
            Return _oNormalVector
        End Get
        Set(ByVal value As clsVector3D)
            _oNormalVector = value
        End Set
    End Property
    ''' <summary>
    ''' Adds drawobjects for section fan - used to end bars with hollow sections
    ''' </summary>
    ''' <param name="colObjects"></param>
    ''' <remarks></remarks>
    Public Sub AddD3DDrawObjects(ByVal colObjects As ArrayList, ByVal oGravityVector As clsVector3D, ByVal oVerticalBarFlangeDirection As clsVector3D)
        ' ao(0) and ao(1) serve as the in-plane horizontal and vertical axes that the section's 2D
        ' x and y are laid onto.
        Dim ao As clsVector3D() = clsMatrixTools.GetSpaceBase(_oNormalVector, oGravityVector, oVerticalBarFlangeDirection, _nRotationAngle)
        Dim oUnitVectorH As clsVector3D = ao(0)
        Dim oUnitVectorV As clsVector3D = ao(1)

        Dim oIndexedFaceBuffer As New clsTriangleBuffer
        oIndexedFaceBuffer.TriangleType = clsTriangleBuffer.TriangleTypes.Fan


        ' Every vertex carries the same normal, so the face is lit as flat.
        oIndexedFaceBuffer.VertexList.Add(New clsVertex(_oCenterPoint, _oNormalVector))
        ' Segments is indexed from 1, and Section and its Shape must be set with at least one
        ' segment. Only start points are used, so the outline is the polygon through them.
        Dim oSegment As clsSegment = CType(_oSection.Shape.Segments.Item(1), clsSegment)
        Dim oSampleVector As clsVector3D = clsMatrixTools.VectorSum(oUnitVectorH, oUnitVectorV, oSegment.StartPoint.x, oSegment.StartPoint.y)
        Dim oPoint As New clsPoint3D(_oCenterPoint.x + oSampleVector.i, _
            _oCenterPoint.y + oSampleVector.j, _
            _oCenterPoint.z + oSampleVector.k)
        oIndexedFaceBuffer.VertexList.Add(New clsVertex(oPoint, _oNormalVector))

        ' Walking backwards reverses the winding relative to the shape's segment order.
        For i As Integer = _oSection.Shape.Segments.Count To 1 Step -1
            oSegment = CType(_oSection.Shape.Segments.Item(i), clsSegment)

            Dim oOtherVector As clsVector3D = clsMatrixTools.VectorSum(oUnitVectorH, oUnitVectorV, oSegment.StartPoint.x, oSegment.StartPoint.y)
            Dim oPoint2 As New clsPoint3D(_oCenterPoint.x + oOtherVector.i, _
                _oCenterPoint.y + oOtherVector.j, _
                _oCenterPoint.z + oOtherVector.k)
            oIndexedFaceBuffer.VertexList.Add(New clsVertex(oPoint2, _oNormalVector))
        Next

        colObjects.Add(oIndexedFaceBuffer)
    End Sub
End Class
