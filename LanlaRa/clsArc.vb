''' <summary>
''' Describes an elliptical arc by its centre, horizontal and vertical radii, start angle and sweep
''' angle, together with layer, width and colour settings. The four GetMin/GetMax functions work out
''' its bounding box from the centre and radii alone, so callers can take its extents without
''' reading the fields. The centre starts as Nothing, so it must be set before any bounding function
''' is called, or they throw a NullReferenceException.
''' </summary>
Public Class clsArc
    Private _oCenterPoint As ZenneVan.clsPoint2D
    Private _nHorizontalRadius As Double
    Private _nVerticalRadius As Double
    Private _nStartAngle As Double
    Private _nSweepAngle As Double
    Private _oLayer As New clsLayer
    Private _nLineWidth As Double = 1
    Private _bScaleWidth As Boolean = True
    ''' <summary>
    ''' Starts as Color.Empty, whose IsEmpty is True, so callers can tell that no colour has been
    ''' set on the arc itself.
    ''' </summary>
    Private _oColor As System.Drawing.Color = Color.Empty
    Private _bIsZoomedExtents As Boolean = True

    Property CenterPoint() As ZenneVan.clsPoint2D
        Get
            Return Me._oCenterPoint
        End Get
        Set(ByVal Value As ZenneVan.clsPoint2D)
            Me._oCenterPoint = Value
        End Set
    End Property
    Property HorizontalRadius() As Double
        Get
            Return Me._nHorizontalRadius
        End Get
        Set(ByVal Value As Double)
            Me._nHorizontalRadius = Value
        End Set
    End Property
    Property VerticalRadius() As Double
        Get
            Return Me._nVerticalRadius
        End Get
        Set(ByVal Value As Double)
            Me._nVerticalRadius = Value
        End Set
    End Property
    Property StartAngle() As Double
        Get
            Return Me._nStartAngle
        End Get
        Set(ByVal Value As Double)
            Me._nStartAngle = Value
        End Set
    End Property
    Property SweepAngle() As Double
        Get
            Return Me._nSweepAngle
        End Get
        Set(ByVal Value As Double)
            Me._nSweepAngle = Value
        End Set
    End Property
    Property Layer() As clsLayer
        Get
            Return Me._oLayer
        End Get
        Set(ByVal Value As clsLayer)
            Me._oLayer = Value
        End Set
    End Property
    Property LineWidth() As Double
        Get
            Return Me._nLineWidth
        End Get
        Set(ByVal Value As Double)
            Me._nLineWidth = Value
        End Set
    End Property
    Property ScaleWidth() As Boolean
        Get
            Return Me._bScaleWidth
        End Get
        Set(ByVal Value As Boolean)
            Me._bScaleWidth = Value
        End Set
    End Property
    Property Color() As Color
        Get
            Return Me._oColor
        End Get
        Set(ByVal Value As Color)
            Me._oColor = Value
        End Set
    End Property
    Property IsZoomedExtents
        Get
            Return Me._bIsZoomedExtents
        End Get
        Set(ByVal Value)
            Me._bIsZoomedExtents = Value
        End Set
    End Property
    ''' <summary>
    ''' Adds the full horizontal radius and ignores StartAngle and SweepAngle, so the box is that of
    ''' the whole ellipse rather than only the swept part. With centre (10, 20), horizontal radius 5
    ''' and vertical radius 3, the four functions give x from 5 to 15 and y from 17 to 23.
    ''' </summary>
    Public Function GetMaxX() As Double
        Return Me._oCenterPoint.x + Me._nHorizontalRadius
    End Function
    Public Function GetMaxY() As Double
        Return Me._oCenterPoint.y + Me._nVerticalRadius
    End Function
    Public Function GetMinX() As Double
        Return Me._oCenterPoint.x - Me._nHorizontalRadius
    End Function
    Public Function GetMinY() As Double
        Return Me._oCenterPoint.y - Me._nVerticalRadius
    End Function
End Class
