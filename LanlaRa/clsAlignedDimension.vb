''' <summary>
''' Holds the settings for one aligned dimension: two end points, a layer, a text offset (default
''' 100), a colour, a font name (default Arial) and a zoom-extents flag. All of these are plain
''' get/set properties with no checks. Unlike the line, arc, ellipse, rectangle and text classes, it
''' offers no bounding functions. Its end points stay Nothing until they are assigned.
''' </summary>
Public Class clsAlignedDimension
    Private _oStartPoint As ZenneVan.clsPoint2D
    Private _oEndPoint As ZenneVan.clsPoint2D
    Private _oLayer As New clsLayer
    Private _nTextOffset As Integer = 100
    Private _oColor As System.Drawing.Color = Color.Empty
    Private _szFontName As String = "Arial"
    Private _bIsZoomedExtents As Boolean = True
    Property StartPoint() As ZenneVan.clsPoint2D
        Get
            Return Me._oStartPoint
        End Get
        Set(ByVal Value As ZenneVan.clsPoint2D)
            Me._oStartPoint = Value
        End Set
    End Property
    Property EndPoint() As ZenneVan.clsPoint2D
        Get
            Return Me._oEndPoint
        End Get
        Set(ByVal Value As ZenneVan.clsPoint2D)
            Me._oEndPoint = Value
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
    Property TextOffset() As Integer
        Get
            Return Me._nTextOffset
        End Get
        Set(ByVal Value As Integer)
            Me._nTextOffset = Value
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
    Property FontName() As String
        Get
            Return Me._szFontName
        End Get
        Set(ByVal Value As String)
            Me._szFontName = Value
        End Set
    End Property
    ''' <summary>
    ''' The property has no declared type, so it is an Object; the setter converts what it is given
    ''' to Boolean when storing it, and a value that cannot convert throws at run time.
    ''' </summary>
    Property IsZoomedExtents
        Get
            Return Me._bIsZoomedExtents
        End Get
        Set(ByVal Value)
            Me._bIsZoomedExtents = Value
        End Set
    End Property
End Class
