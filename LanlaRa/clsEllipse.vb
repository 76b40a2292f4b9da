''' <summary>
''' Describes an ellipse by its centre and two radii, with a layer, an integer outline width, a
''' colour and a fill flag that defaults to False. Its GetMin/GetMax functions form the axis-aligned
''' bounding box as the centre plus or minus each radius. CenterPoint starts as Nothing, so it must
''' be set before those functions are called.
''' </summary>
Public Class clsEllipse
    Private _oCenterPoint As ZenneVan.clsPoint2D
    Private _nHorizontalRadius As Double
    Private _nVerticalRadius As Double
    Private _oLayer As New clsLayer
    ''' <summary>
    ''' This is an Integer here, whereas the arc, line and rectangle keep their widths as Double, so
    ''' a fractional width cannot be stored on an ellipse.
    ''' </summary>
    Private _nWidth As Integer = 1
    Private _oColor As System.Drawing.Color = Color.Empty
    Private _bFill As Boolean = False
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
    Property Layer() As clsLayer
        Get
            Return Me._oLayer
        End Get
        Set(ByVal Value As clsLayer)
            Me._oLayer = Value
        End Set
    End Property
    Property Width() As Integer
        Get
            Return Me._nWidth
        End Get
        Set(ByVal Value As Integer)
            Me._nWidth = Value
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
    Property Fill() As Boolean
        Get
            Return Me._bFill
        End Get
        Set(ByVal Value As Boolean)
            Me._bFill = Value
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
    Public Function GetMaxX() As Double
        Return Me._oCenterPoint.x + Me._nHorizontalRadius
    End Function
    Public Function GetMaxY() As Double
        Return Me._oCenterPoint.y + Me._nVerticalRadius
    End Function
    ''' <summary>
    ''' Subtracts the radius from the centre, so a negative radius would give a minimum above the
    ''' maximum. With centre (0, 0) and horizontal radius 4, GetMinX gives -4 and GetMaxX gives 4.
    ''' </summary>
    Public Function GetMinX() As Double
        Return Me._oCenterPoint.x - Me._nHorizontalRadius
    End Function
    Public Function GetMinY() As Double
        Return Me._oCenterPoint.y - Me._nVerticalRadius
    End Function
End Class
