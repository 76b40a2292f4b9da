' A point load placed at a distance along a beam, carrying six force and moment components and
' able to turn itself into a GDI drawing object. The constructor copies the force and moment
' vectors into the component slots of clsPointLoad. AddGDIDrawObjects reads TargetMember's end
' points, PositionFrom and Position to work out where on the member the arrow sits, copies the six
' components and identifying data, and appends the result to the caller's array. TargetMember must
' be set before drawing.
Imports System.Drawing
Imports ZenneVan

Public Class clsForceOnMember
    Inherits clsPointLoad
    Implements IDrawObject

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Both vectors must be non-null; force i, j, k fill components 0 to 2 and moment i, j, k fill
    ''' 3 to 5, matching the Fx to Mz order of clsPointLoad.
    ''' </summary>
    Public Sub New(ByVal oForce As ZenneVan.clsVector3D, ByVal oMoment As ZenneVan.clsVector3D)
        Me.SetComponent(0, oForce.i)
        Me.SetComponent(1, oForce.j)
        Me.SetComponent(2, oForce.k)

        Me.SetComponent(3, oMoment.i)
        Me.SetComponent(4, oMoment.j)
        Me.SetComponent(5, oMoment.k)
    End Sub


    Public ReadOnly Property IsDrawableElement() As Boolean Implements IDrawObject.IsDrawableElement
        Get
            Return True
        End Get
    End Property

    Public Enum Faces
        ZPositive = 0
        ZNegative = 1
        YPositive = 2
        YNegative = 3
    End Enum


    Private _dPosition As Double = 0
    Public Property Position() As Double
        Get
            Return Me._dPosition
        End Get
        Set(ByVal Value As Double)
            _dPosition = Value
        End Set
    End Property

    Private _nPositionFrom As clsMember.MemberEnds = 0 '0 to 1, by default 0
    Public Property PositionFrom() As clsMember.MemberEnds
        Get
            Return _nPositionFrom
        End Get
        Set(ByVal value As clsMember.MemberEnds)
            _nPositionFrom = value
        End Set
    End Property


    Private _eFace As Faces = Faces.ZPositive
    Public Property Face() As Faces
        Get
            Return Me._eFace
        End Get
        Set(ByVal Value As Faces)
            _eFace = Value
        End Set
    End Property

#Region "Implementations of socket IDrawObject"
    Public Function AddGDIDrawObjects(ByRef aObjects() As clsGDIDrawObject, ByVal nNextIndex As Integer) As Integer Implements IDrawObject.AddGDIDrawObjects
        Dim oDrawingObj As New clsDrawForceOnMember
        oDrawingObj.Color = Color.Blue
        Dim oStartPoint As ZenneVan.clsPoint3D
        Dim oEndPoint As ZenneVan.clsPoint3D
        oStartPoint = Me.TargetMember.StartPoint
        oEndPoint = Me.TargetMember.EndPoint
        Dim oMemberUnitVector As New ZenneVan.clsVector3D(oStartPoint, oEndPoint, True)
        Dim oAddPoint As ZenneVan.clsPoint3D = Nothing
        ' MemberStart (0) measures Position forward from the start point; any other value measures
        ' it back from the end point. For a member from (0,0,0) to (4,0,0) with direction (1,0,0),
        ' Position 1 gives (1,0,0) from the start and (3,0,0) from the end.
        If Me._nPositionFrom = 0 Then
            oAddPoint = New ZenneVan.clsPoint3D(oStartPoint.x + oMemberUnitVector.i * Me._dPosition, oStartPoint.y + oMemberUnitVector.j * Me._dPosition, oStartPoint.z + oMemberUnitVector.k * Me._dPosition)
        Else
            oAddPoint = New ZenneVan.clsPoint3D(oEndPoint.x - oMemberUnitVector.i * Me._dPosition, oEndPoint.y - oMemberUnitVector.j * Me._dPosition, oEndPoint.z - oMemberUnitVector.k * Me._dPosition)
        End If
        oDrawingObj.Points.Add(oAddPoint)

        oDrawingObj.Forces(0) = Me(0)
        oDrawingObj.Forces(1) = Me(1)
        oDrawingObj.Forces(2) = Me(2)
        oDrawingObj.Forces(3) = Me(3)
        oDrawingObj.Forces(4) = Me(4)
        oDrawingObj.Forces(5) = Me(5)


        oDrawingObj.Name = Me.Name
        oDrawingObj.Id = Me.Id
        oDrawingObj.CoordinateSystem = Me.CoordinateSystem
        oDrawingObj.ModelElementReference = Me

        ' ReDim Preserve sets the array's last index to nNextIndex and keeps earlier entries,
        ' which is why the array is passed ByRef; the returned value is the slot for the next
        ' drawable.
        ReDim Preserve aObjects(nNextIndex)
        aObjects(nNextIndex) = oDrawingObj
        nNextIndex += 1
        Return nNextIndex
    End Function
    Public Sub AddD3DDrawObjects(ByVal colObjects As System.Collections.ArrayList) Implements IDrawObject.AddD3DDrawObjects

    End Sub

#End Region
End Class
