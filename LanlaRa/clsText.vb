''' <summary>
''' Holds a text string placed at one insertion point, with a layer, colour, font name and size, an
''' integer rotation angle and a StringFormat for layout. Its bounding functions all report the
''' insertion point, so the box has zero size and covers none of the text's width, height or
''' rotation.
''' </summary>
Public Class clsText
    ''' <summary>
    ''' This field has no initializer, so Text is Nothing until it is set.
    ''' </summary>
    Private _szText As String
    Private _oInsertionPoint As ZenneVan.clsPoint2D
    Private _oLayer As New clsLayer
    Private _oColor As System.Drawing.Color = Color.Empty
    Private _szFontName As String = "Arial"
    Private _nFontSize As Integer = 10
    Private _nRotationAngle As Integer = 0
    ''' <summary>
    ''' Each instance creates its own StringFormat. The setter stores the reference it is given, so
    ''' a StringFormat passed in stays shared with the caller.
    ''' </summary>
    Private _oStringFormat As New System.Drawing.StringFormat
    Private _bIsZoomedExtents As Boolean = True
    Property Text() As String
        Get
            Return Me._szText
        End Get
        Set(ByVal Value As String)
            Me._szText = Value
        End Set
    End Property
    Property InsertionPoint() As ZenneVan.clsPoint2D
        Get
            Return Me._oInsertionPoint
        End Get
        Set(ByVal Value As ZenneVan.clsPoint2D)
            Me._oInsertionPoint = Value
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
    Property FontSize() As Integer
        Get
            Return Me._nFontSize
        End Get
        Set(ByVal Value As Integer)
            Me._nFontSize = Value
        End Set
    End Property
    Property RotationAngle() As Integer
        Get
            Return Me._nRotationAngle
        End Get
        Set(ByVal Value As Integer)
            Me._nRotationAngle = Value
        End Set
    End Property
    Property StringFormat() As System.Drawing.StringFormat
        Get
            Return Me._oStringFormat
        End Get
        Set(ByVal Value As System.Drawing.StringFormat)
            Me._oStringFormat = Value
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
    ''' With the insertion point at (15, 30), GetMaxX and GetMinX both give 15, and GetMaxY and
    ''' GetMinY both give 30. InsertionPoint must be set first, or these functions throw.
    ''' </summary>
    Public Function GetMaxX() As Double
        Return Me.InsertionPoint.x
    End Function
    Public Function GetMaxY() As Double
        Return Me.InsertionPoint.y
    End Function
    Public Function GetMinX() As Double
        Return Me.InsertionPoint.x
    End Function
    Public Function GetMinY() As Double
        Return Me.InsertionPoint.y
    End Function
End Class
