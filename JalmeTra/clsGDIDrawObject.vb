' Defines the drawable items of a model view. A common base, clsGDIDrawObject, carries name, id,
' color, visibility flags, a depth value and a list of 3D points; each subclass adds the data one
' kind of item needs, such as force values, FizedDofs flags, a radius or screen end points.
' SetRotatedPoints applies a rotation to the point list, and SetDepthAverage condenses the points'
' roty values into one number used to sort drawing order. Point lists passed to constructors are
' stored by reference, so caller and item share the same list and point objects.
Imports System.Drawing

''' <summary>
''' Adds nothing to the base; its constructor does the same as the base class's list constructor.
''' </summary>
Public Class clsAxisSystem
    Inherits clsGDIDrawObject

    Public Sub New(ByVal colPoints As Generic.List(Of ZenneVan.clsPoint3D))
        MyBase.New()
        ' Keeps the caller's list itself rather than a copy.
        Me.Points = colPoints
    End Sub

End Class

Public Class clsDrawContinuousConstantLoad
    Inherits clsDrawContinuousLoad

    ''' <summary>
    ''' Resized in the constructor to three entries, indices 0 to 2.
    ''' </summary>
    Public Components() As Double
    Public Sub New()
        MyBase.New()
        ReDim Components(2)
    End Sub

End Class
Public Class clsDrawContinuousTrapezoidalLoad
    Inherits clsDrawContinuousLoad

    Public ComponentsStart() As Double
    Public ComponentsEnd() As Double
    Public Sub New()
        MyBase.New()
        ' The start and end arrays each get three entries, indices 0 to 2.
        ReDim ComponentsStart(2)
        ReDim ComponentsEnd(2)
    End Sub

End Class

''' <summary>
''' Common base of the constant and trapezoidal loads above. It adds a screen point list, which is
''' Nothing until set, and a coordinate system that defaults to World.
''' </summary>
Public Class clsDrawContinuousLoad
    Inherits clsGDIDrawObject

    ''' <summary>
    ''' Stays Nothing until assigned, so readers must check for Nothing.
    ''' </summary>
    Private _aSelectedLinePoints As Generic.List(Of Point) = Nothing
    Private _nCoordinateSystem As clsLoad.LoadCoordinateSystems = clsLoad.LoadCoordinateSystems.World

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property SelectedLinePoints() As Generic.List(Of Point)
        Get
            Return _aSelectedLinePoints
        End Get
        Set(ByVal value As Generic.List(Of Point))
            _aSelectedLinePoints = value
        End Set
    End Property

    Public Property CoordinateSystem() As clsLoad.LoadCoordinateSystems
        Get
            Return _nCoordinateSystem
        End Get
        Set(ByVal value As clsLoad.LoadCoordinateSystems)
            _nCoordinateSystem = value
        End Set
    End Property

End Class


Public Class clsDrawForceOnMember
    Inherits clsGDIDrawObject

    ''' <summary>
    ''' Holds six entries, indices 0 to 5. The Forces setter swaps in the caller's array, so after
    ''' that the length is whatever was passed.
    ''' </summary>
    Private _aForces(5) As Double
    Private _lstSelectedLinePoints As Generic.List(Of Point) = Nothing
    Private _nCoordinateSystem As clsLoad.LoadCoordinateSystems = clsLoad.LoadCoordinateSystems.World
    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Forces() As Double()
        Get
            Return _aForces
        End Get
        Set(ByVal value As Double())
            _aForces = value
        End Set
    End Property

    Public Property SelectedLinePoints() As Generic.List(Of Point)
        Get
            Return _lstSelectedLinePoints
        End Get
        Set(ByVal value As Generic.List(Of Point))
            _lstSelectedLinePoints = value
        End Set
    End Property
    Public Property CoordinateSystem() As clsLoad.LoadCoordinateSystems
        Get
            Return _nCoordinateSystem
        End Get
        Set(ByVal value As clsLoad.LoadCoordinateSystems)
            _nCoordinateSystem = value
        End Set
    End Property
End Class
Public Class clsDrawNodalForce
    Inherits clsGDIDrawObject

    ''' <summary>
    ''' Same layout as clsDrawForceOnMember, but with no coordinate system property.
    ''' </summary>
    Private _aForces(5) As Double
    Private _lstSelectedLinePoints As Generic.List(Of Point) = Nothing
    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Forces() As Double()
        Get
            Return _aForces
        End Get
        Set(ByVal value As Double())
            _aForces = value
        End Set
    End Property

    Public Property SelectedLinePoints() As Generic.List(Of Point)
        Get
            Return _lstSelectedLinePoints
        End Get
        Set(ByVal value As Generic.List(Of Point))
            _lstSelectedLinePoints = value
        End Set
    End Property

End Class


Public Class clsDrawNode
    Inherits clsGDIDrawObject

    ''' <summary>
    ''' A new node has zero radius and is unfilled.
    ''' </summary>
    Private _nRadius As Double = 0
    Private _bFilled As Boolean = False

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal colPoints As Generic.List(Of ZenneVan.clsPoint3D))
        MyBase.New()
        Me.Points = colPoints
    End Sub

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
Public Class clsDrawSupport
    Inherits clsGDIDrawObject

    ''' <summary>
    ''' Holds six flags, indices 0 to 5, all False initially.
    ''' </summary>
    Private _aFizedDofs(5) As Boolean
    ''' <summary>
    ''' Point is a structure, so the getter returns a copy. Assign a whole new Point through
    ''' ViewPoint rather than changing X or Y on the returned value.
    ''' </summary>
    Private _oViewPoint As New Point

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property FizedDofs() As Boolean()
        Get
            Return _aFizedDofs
        End Get
        Set(ByVal value As Boolean())
            _aFizedDofs = value
        End Set
    End Property

    Public Property ViewPoint() As Point
        Get
            Return _oViewPoint
        End Get
        Set(ByVal value As Point)
            _oViewPoint = value
        End Set
    End Property

End Class

''' <summary>
''' Holds the state every draw item shares. A new item is visible, on the current plane, not hidden,
''' not always shown, and black.
''' </summary>
Public Class clsGDIDrawObject

    Private _szName As String = ""
    ''' <summary>
    ''' Filled from outside; clsSectionExtrusion sets it from its model element's id.
    ''' </summary>
    Private _id As Long
    Private _bIsOnCurrentPlane As Boolean = True
    Private _bShowAlways As Boolean = False
    Private _oColor As Color = Color.Black
    Private _bHidden As Boolean
    Private _nZAverage As Double   'For sorting drawing order
    ''' <summary>
    ''' Starts as an empty list. The list constructors and the Points setter replace it rather than
    ''' copying into it.
    ''' </summary>
    Private _colPoints As New Generic.List(Of ZenneVan.clsPoint3D)
    Private _bVisible As Boolean = True

    Private _oModelElementReference As clsModelObject = Nothing


    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal colPoints As Generic.List(Of ZenneVan.clsPoint3D))
        MyBase.New()
        Me.Points = colPoints
    End Sub

    Public Property Name() As String
        Get
            Return _szName
        End Get
        Set(ByVal value As String)
            _szName = value
        End Set
    End Property

    Public Property Id() As Long
        Get
            Return _id
        End Get
        Set(ByVal value As Long)
            _id = value
        End Set
    End Property

    ''' <summary>
    ''' Passes the same matrix and pivot to each point's SetRotatedPoint. Lists hold point objects
    ''' by reference, so points shared with other items are changed for those items too, such as the
    ''' start and end points clsSectionExtrusion gives its member line.
    ''' </summary>
    Public Sub SetRotatedPoints(ByVal aRotMat(,) As Double, ByVal oRotationPivotPoint As ZenneVan.clsPoint3D)
        For Each oPoint As ZenneVan.clsPoint3D In _colPoints
            oPoint.SetRotatedPoint(aRotMat, oRotationPivotPoint)
        Next
    End Sub

    Public Property IsOnCurrentPlane() As Boolean
        Get
            Return _bIsOnCurrentPlane
        End Get
        Set(ByVal value As Boolean)
            _bIsOnCurrentPlane = value
        End Set
    End Property
    Public Property ShowAlways() As Boolean
        Get
            Return _bShowAlways
        End Get
        Set(ByVal value As Boolean)
            _bShowAlways = value
        End Set
    End Property
    Public Property Color() As Color
        Get
            Return _oColor
        End Get
        Set(ByVal value As Color)
            _oColor = value
        End Set
    End Property
    Public Property Hidden() As Boolean
        Get
            Return _bHidden
        End Get
        Set(ByVal value As Boolean)
            _bHidden = value
        End Set
    End Property
    Public Property DepthAverage() As Double
        Get
            Return _nZAverage
        End Get
        Set(ByVal value As Double)
            _nZAverage = value
        End Set
    End Property
    Public Property Points() As Collections.Generic.List(Of ZenneVan.clsPoint3D)
        Get
            Return _colPoints
        End Get
        Set(ByVal value As Collections.Generic.List(Of ZenneVan.clsPoint3D))
            _colPoints = value
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return _bVisible
        End Get
        Set(ByVal value As Boolean)
            _bVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Averages the points' roty values, not x, y or z; for example, roty values 2, 4 and 6 give 4.
    ''' With an empty point list the Double division is 0 / 0, which yields NaN rather than an
    ''' exception.
    ''' </summary>
    Public Sub SetDepthAverage()
        Dim ZTotal As Double = 0
        For Each oPoint As ZenneVan.clsPoint3D In _colPoints
            ZTotal += oPoint.roty
        Next
        _nZAverage = ZTotal / _colPoints.Count
    End Sub

    Public Property ModelElementReference() As clsModelObject
        Get
            Return _oModelElementReference
        End Get
        Set(ByVal value As clsModelObject)
            _oModelElementReference = value
        End Set
    End Property


End Class
Public Class clsGridPoint
    Inherits clsGDIDrawObject

    ''' <summary>
    ''' Cross is an alias that takes Crosshair's value, so the two cannot be told apart.
    ''' </summary>
    Public Enum PointShapes
        Circle
        Crosshair
        Cross = Crosshair
    End Enum

    ''' <summary>
    ''' Has no initializer, so the shape defaults to Circle, the zero value.
    ''' </summary>
    Private _ePointShape As PointShapes
    Private _nRadius As Double = 0
    Private _bFilled As Boolean = False
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal colPoints As Generic.List(Of ZenneVan.clsPoint3D))
        MyBase.New()
        Me.Points = colPoints
    End Sub
    Public Property PointShape() As PointShapes
        Get
            Return _ePointShape
        End Get
        Set(ByVal value As PointShapes)
            _ePointShape = value
        End Set
    End Property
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
Public Class clsMemberLine
    Inherits clsGDIDrawObject

    ''' <summary>
    ''' Both screen points are Point structures. Assign whole values through the properties, because
    ''' changing a field on the getter's copy would not reach the stored point.
    ''' </summary>
    Private _oScreenStartPoint As New Point
    Private _oScreenEndPoint As New Point

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal colPoints As Generic.List(Of ZenneVan.clsPoint3D))
        MyBase.New()
        Me.Points = colPoints
    End Sub

    Public Property ScreenStartPoint() As Point
        Get
            Return _oScreenStartPoint
        End Get
        Set(ByVal value As Point)
            _oScreenStartPoint = value
        End Set
    End Property

    Public Property ScreenEndPoint() As Point
        Get
            Return _oScreenEndPoint
        End Get
        Set(ByVal value As Point)
            _oScreenEndPoint = value
        End Set
    End Property
End Class
