' Defines three drawable shapes built on clsGDIDrawObject, all of which keep their geometry in the
' inherited Points list. A polygon can work out a surface normal from the rotated coordinates of
' its first three points, so those coordinates must be set before that normal is computed. A
' reinforcement bar pairs its 3D points with a diameter and 2D screen endpoints. A snap point adds
' a radius and a fill flag.
Imports System.Drawing
Imports ZenneVan
Public Class clsPolygon
    Inherits clsGDIDrawObject

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal colPoints As List(Of clsPoint3D))
        MyBase.New()
        Me.Points = colPoints
    End Sub

    ''' <summary>
    ''' Three points are always added, and a fourth only when point4 is given, so the polygon ends
    ''' up as a triangle or a quadrilateral.
    ''' </summary>
    Public Sub New(ByVal point1 As clsPoint3D, ByVal point2 As clsPoint3D, ByVal point3 As clsPoint3D, Optional ByVal point4 As clsPoint3D = Nothing, Optional ByVal sName As String = "")
        MyBase.New()
        Me.Points.Add(point1)
        Me.Points.Add(point2)
        Me.Points.Add(point3)
        If Not point4 Is Nothing Then
            Me.Points.Add(point4)
        End If
        Me.Name = sName
    End Sub

' ********************************************************************
' methods for properties:
' ********************************************************************
    Private _oNormalVector As New clsVector3D

    Public Property NormalVector() As clsVector3D
         Get
             Return _oNormalVector
         End Get
         Set(ByVal Value As clsVector3D)
            _oNormalVector = Value
         End Set
     End Property

' ********************************************************************
' methods:
' ********************************************************************
    Public Sub SetNormalVector(ByVal bNormalize As Boolean)
        Dim oPoint1 As clsPoint3D = Me.Points(0)
        Dim oPoint2 As clsPoint3D = Me.Points(1)
        Dim oPoint3 As clsPoint3D = Me.Points(2)
        Dim dP1_P2_x, dP1_P2_y, dP1_P2_z As Double
        Dim dP1_P3_x, dP1_P3_y, dP1_P3_z As Double

        dP1_P2_x = oPoint2.rotx - oPoint1.rotx
        dP1_P2_y = oPoint2.roty - oPoint1.roty
        dP1_P2_z = oPoint2.rotz - oPoint1.rotz

        dP1_P3_x = oPoint3.rotx - oPoint1.rotx
        dP1_P3_y = oPoint3.roty - oPoint1.roty
        dP1_P3_z = oPoint3.rotz - oPoint1.rotz

        _oNormalVector.i = (dP1_P2_y * dP1_P3_z) - (dP1_P3_y * dP1_P2_z)
        _oNormalVector.j = (-(dP1_P2_x * dP1_P3_z) + (dP1_P3_x * dP1_P2_z))
        _oNormalVector.k = (dP1_P2_x * dP1_P3_y) - (dP1_P3_x * dP1_P2_y)

        ' When the three points are collinear or coincide, the magnitude is 0 and each component
        ' becomes NaN.
        If bNormalize Then
            Dim x, y, z, magnitude As Double

            x = _oNormalVector.i
            y = _oNormalVector.j
            z = _oNormalVector.k

            magnitude = Math.Sqrt((x * x) + (y * y) + (z * z))

            _oNormalVector.i = x / magnitude
            _oNormalVector.j = y / magnitude
            _oNormalVector.k = z / magnitude

        End If
    End Sub

End Class

Public Class clsReinforcementBar
    Inherits clsGDIDrawObject

    ''' <summary>
    ''' The diameter defaults to 32 until it is set.
    ''' </summary>
    Private _dDiameter As Double = 32
    ''' <summary>
    ''' The screen points are 2D positions kept apart from the 3D Points. Point is a structure, so
    ''' changing X on a value returned by the getter leaves the field unchanged, and callers must
    ''' assign a whole Point instead.
    ''' </summary>
    Private _oScreenStartPoint As New Point
    Private _oScreenEndPoint As New Point

' ********************************************************************
' methods for properties:
' ********************************************************************
    Public Property Diameter() As Double
        Get
            Return _dDiameter
        End Get
        Set(ByVal value As Double)
            _dDiameter = value
        End Set
    End Property

' ********************************************************************
' constructors:
' ********************************************************************

    Public Sub New(ByVal colPoints As List(Of clsPoint3D))
        MyBase.New()
        Me.Points = colPoints
    End Sub

' ********************************************************************
' methods for properties:
' ********************************************************************
    Property ScreenStartPoint() As Point
        Get
            Return _oScreenStartPoint
        End Get
        Set(ByVal Value As Point)
            _oScreenStartPoint = Value
        End Set
    End Property

    Property ScreenEndPoint() As Point
        Get
            Return _oScreenEndPoint
        End Get
        Set(ByVal Value As Point)
            _oScreenEndPoint = Value
        End Set
    End Property

End Class

Public Class clsSnapPoint
    Inherits clsGDIDrawObject

    ''' <summary>
    ''' A new snap point has radius 0 and is unfilled until these are set.
    ''' </summary>
    Private _nRadius As Double = 0
    Private _bFilled As Boolean = False

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal colPoints As List(Of clsPoint3D))
        MyBase.New()
        Me.Points = colPoints
    End Sub

' ********************************************************************
' methods for properties:
' ********************************************************************
    Public Property Radius() As Double
        Get
            Return _nRadius
        End Get
        Set(ByVal value As Double)
            _nRadius = value
        End Set
    End Property

    Public Property Filled() As Boolean
        Get
            Return _bFilled
        End Get
        Set(ByVal value As Boolean)
            _bFilled = value
        End Set
    End Property


End Class
