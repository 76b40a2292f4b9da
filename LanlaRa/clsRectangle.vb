''' <summary>
''' Describes an axis-aligned rectangle from two opposite corners, with a layer, width, colour, an
''' optional texture file path and a fill flag. The GetMin/GetMax functions sort the two corners
''' coordinate by coordinate, so either corner may be given first. Both corners must be set before
''' those functions are called.
''' </summary>
Public Class clsRectangle
    Private _oStartPoint As ZenneVan.clsPoint2D
    Private _oEndPoint As ZenneVan.clsPoint2D
    Private _oLayer As New clsLayer
    Private _nLineWidth As Double = 1
    Private _bScaleWidth As Boolean = True
    Private _oColor As System.Drawing.Color = Drawing.Color.Empty
    ''' <summary>
    ''' An empty string by default. The class only stores the path and does not check whether the
    ''' file exists.
    ''' </summary>
    Private _szTextureFile As String = ""
    ''' <summary>
    ''' Starts as False, so by default only the outline settings apply.
    ''' </summary>
    Private _bFill As Boolean = False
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
    Property TextureFile() As String
        Get
            Return Me._szTextureFile
        End Get
        Set(ByVal Value As String)
            Me._szTextureFile = Value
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
    ''' <summary>
    ''' Takes the larger x of the two corners. With start (50, 10) and end (20, 40), the four
    ''' functions give x from 20 to 50 and y from 10 to 40. The line width is not added to the box.
    ''' </summary>
    Public Function GetMaxX() As Double
        Dim nMaxX As Double = Me.StartPoint.x
        If Me.EndPoint.x > nMaxX Then nMaxX = Me.EndPoint.x
        Return nMaxX
    End Function
    Public Function GetMaxY() As Double
        Dim nMaxY As Double = Me.StartPoint.y
        If Me.EndPoint.y > nMaxY Then nMaxY = Me.EndPoint.y
        Return nMaxY
    End Function
    Public Function GetMinX() As Double
        Dim nMinX As Double = Me.StartPoint.x
        If Me.EndPoint.x < nMinX Then nMinX = Me.EndPoint.x
        Return nMinX
    End Function
    Public Function GetMinY() As Double
        Dim nMinY As Double = Me.StartPoint.y
        If Me.EndPoint.y < nMinY Then nMinY = Me.EndPoint.y
        Return nMinY
    End Function
End Class
