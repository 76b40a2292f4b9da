' A load with six components (forces Fx, Fy, Fz and moments Mx, My, Mz at indices 0 to 5), plus a
' target node, a location and a coordinate system. The default Components property, SetComponent
' and GetComponent all read and write the same array, so Me(2) and GetComponent(2) return the same
' value.
Imports ZenneVan

Public Class clsPointLoad
    Inherits clsLoad

    Private _aComponent(5) As Double

    Public Enum enmNodalLoadComponents
        Fx = 0
        Fy = 1
        Fz = 2
        Mx = 3
        My = 4
        Mz = 5
    End Enum

    ''' <summary>
    ''' The index must be 0 to 5; anything else throws IndexOutOfRangeException.
    ''' </summary>
    Default Public Property Components(ByVal nIndex As Integer) As Double
        Get
            Return Me._aComponent(nIndex)
        End Get
        Set(ByVal Value As Double)
            Me._aComponent(nIndex) = Value
        End Set
    End Property

    Private _oTargetNode As clsNode = Nothing
    Public Property TargetNode() As clsNode
        Get
            Return Me._oTargetNode
        End Get
        Set(ByVal Value As clsNode)
            Me._oTargetNode = Value
            ' Stores a copy of the node's coordinates, since Location builds a new point; a
            ' Nothing node throws here.
            Me._oLocation = Value.Location
        End Set
    End Property


    Private _oLocation As ZenneVan.clsPoint3D = Nothing
    Public Property Location() As ZenneVan.clsPoint3D
        Get
            Return Me._oLocation
        End Get
        Set(ByVal Value As ZenneVan.clsPoint3D)
            Me._oLocation = Value
        End Set
    End Property


    Private _nCoordinateSystem As clsLoad.LoadCoordinateSystems = clsLoad.LoadCoordinateSystems.World
    Public Overridable Property CoordinateSystem() As clsLoad.LoadCoordinateSystems
        Get
            Return Me._nCoordinateSystem
        End Get
        Set(ByVal Value As clsLoad.LoadCoordinateSystems)
            Me._nCoordinateSystem = Value
        End Set
    End Property

    Public Sub SetComponent(ByVal DofNum As Long, ByVal Value As Double)
        _aComponent(DofNum) = Value
    End Sub

    Public Function GetComponent(ByVal DofNum As Long) As Double
        Dim dRes As Double = Me._aComponent(DofNum)
        Return dRes
    End Function

    ''' <summary>
    ''' Returns fresh unit vectors along x, y and z on each call, so callers may modify the result.
    ''' </summary>
    Public Shared Function IdentitySpaceBase() As ZenneVan.clsVector3D()
        Return New ZenneVan.clsVector3D() {New ZenneVan.clsVector3D(1, 0, 0), New ZenneVan.clsVector3D(0, 1, 0), New ZenneVan.clsVector3D(0, 0, 1)}
    End Function
End Class
