Option Strict Off
Option Explicit On
Imports ZenneVan

''' <summary>
''' A 2D working plane of the 3D view: one of the three global base planes at an elevation
''' along its normal axis, with a square snap grid of GridSpacing.
''' </summary>
Public Class clsWorkPlane

    ''' <summary>
    ''' XOY, XOZ and YOZ are the same planes as XY, XZ and YZ under the names frmView uses.
    ''' </summary>
    Public Enum BasePlanes As Integer
        XY = 0
        XZ = 1
        YZ = 2
        XOY = XY
        XOZ = XZ
        YOZ = YZ
    End Enum

    ''' <summary>
    ''' Distance within which a point counts as lying on the plane.
    ''' </summary>
    Private Const dTolerance As Double = 0.001

    Private _eBasePlane As BasePlanes = BasePlanes.XY
    Private _dElevation As Double = 0.0
    Private _dGridSpacing As Double = 1.0

    Public Property BasePlane() As BasePlanes
        Get
            Return _eBasePlane
        End Get
        Set(ByVal value As BasePlanes)
            _eBasePlane = value
        End Set
    End Property

    ''' <summary>
    ''' Coordinate on the plane's normal axis: z for XY, y for XZ, x for YZ.
    ''' </summary>
    Public Property Elevation() As Double
        Get
            Return _dElevation
        End Get
        Set(ByVal value As Double)
            _dElevation = value
        End Set
    End Property

    ''' <summary>
    ''' Distance between snap grid points in model units.
    ''' </summary>
    Public Property GridSpacing() As Double
        Get
            Return _dGridSpacing
        End Get
        Set(ByVal value As Double)
            _dGridSpacing = value
        End Set
    End Property

    ''' <summary>
    ''' View matrix that looks straight at the plane: the plane's first axis becomes rotx
    ''' (screen right), its second axis rotz (screen up) and the normal roty (depth into
    ''' the screen).
    ''' </summary>
    Public Function GetPlaneTransformationMatrix() As Double(,)
        Dim aMatrix(2, 2) As Double
        Select Case _eBasePlane
            Case BasePlanes.XY
                ' Seen from +z: x right, y up
                aMatrix(0, 0) = 1.0
                aMatrix(1, 2) = -1.0
                aMatrix(2, 1) = 1.0
            Case BasePlanes.YZ
                ' Seen from +x: y right, z up
                aMatrix(0, 1) = 1.0
                aMatrix(1, 0) = -1.0
                aMatrix(2, 2) = 1.0
            Case Else
                ' XZ, seen from -y: x right, z up
                aMatrix(0, 0) = 1.0
                aMatrix(1, 1) = 1.0
                aMatrix(2, 2) = 1.0
        End Select
        Return aMatrix
    End Function

    ''' <summary>
    ''' True when the point's coordinate along the plane normal equals the elevation.
    ''' </summary>
    Public Function IsPointOnPlane(ByVal oPoint As clsPoint3D) As Boolean
        Dim dCoordinate As Double
        Select Case _eBasePlane
            Case BasePlanes.XY
                dCoordinate = oPoint.z
            Case BasePlanes.YZ
                dCoordinate = oPoint.x
            Case Else
                dCoordinate = oPoint.y
        End Select
        Return Math.Abs(dCoordinate - _dElevation) <= dTolerance
    End Function

End Class
