' Describes a straight segment between two points, with a layer, width, colour, line type and
' optional leaders at either end. The four GetMin/GetMax functions pick the smaller or larger
' coordinate of the two end points, so callers get the right extents whichever end comes first.
' Both points start as Nothing and must be set before these functions run.
Imports ZenneVan.clsPoint2D
Public Class clsLine
    Private _oStartPoint As ZenneVan.clsPoint2D
    Private _oEndPoint As ZenneVan.clsPoint2D
    Private _oLayer As New clsLayer
    Private _nLineWidth As Double = 1
    Private _nLeaderScale As Double = 5
    Private _bScaleWidth As Boolean = True
    Private _LeaderStart As Boolean = False
    Private _LeaderEnd As Boolean = False
    Private _oColor As System.Drawing.Color = Drawing.Color.Empty
    Private _bIsZoomedExtents As Boolean = True
    ''' <summary>
    ''' Each line gets its own clsLineType, starting as Solid with scale 1, so changing one line's
    ''' type through LineType.LineType does not affect other lines unless they share the same
    ''' instance.
    ''' </summary>
    Private _nLineType As New clsLineType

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
    Property LeaderScale() As Double
        Get
            Return Me._nLeaderScale
        End Get
        Set(ByVal Value As Double)
            Me._nLeaderScale = Value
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
    Property LeaderStart() As Boolean
        Get
            Return Me._LeaderStart
        End Get
        Set(ByVal Value As Boolean)
            Me._LeaderStart = Value
        End Set
    End Property
    Property LeaderEnd() As Boolean
        Get
            Return Me._LeaderEnd
        End Get
        Set(ByVal Value As Boolean)
            Me._LeaderEnd = Value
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
    Property LineType() As clsLineType
        Get
            Return Me._nLineType
        End Get
        Set(ByVal Value As clsLineType)
            Me._nLineType = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts from the start point and takes the end point only if it is larger; neither the width
    ''' nor the leaders are included. With start (4, 9) and end (1, 2), GetMaxX gives 4, GetMinX
    ''' gives 1, GetMaxY gives 9 and GetMinY gives 2.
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
