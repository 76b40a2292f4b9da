''' <summary>
''' Describes a horizontal or vertical dimension between two points, with separate line and text
''' styling, a text offset and a text height. Each GetMin/GetMax function first takes the smaller or
''' larger end-point coordinate. Then, for the axis that the direction moves the text along, it
''' compares a point offset from the midpoint of the two ends and keeps that point if it lies
''' further out. Horizontal dimensions shift this point along y by +TextOffset; vertical ones shift
''' it along x by -TextOffset, and the minimum also by -TextHeight. Both points must be set first.
''' </summary>
Public Class clsLinearDimension
    Private _oStartPoint As ZenneVan.clsPoint2D
    Private _oEndPoint As ZenneVan.clsPoint2D
    Private _oLayer As New clsLayer
    Private _nTextOffset As Integer = 100
    Private _eDimensionDirection As DimensionDirections = DimensionDirections.Horizontal
    ''' <summary>
    ''' The line and text colours default to Black, not to Color.Empty as on the other shapes.
    ''' </summary>
    Private _oLineColor As System.Drawing.Color = Color.Black
    Private _nLineWidth As Double = 1
    Private _nDimensionLineExtension As Double = 5
    Private _oTextColor As System.Drawing.Color = Color.Black
    Private _szFontName As String = "Arial"
    Private _nTextHeight As Double = 8
    Private _bIsZoomedExtents As Boolean = True
    Public DimensionValue As Double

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
    Property DimensionDirection() As DimensionDirections
        Get
            Return Me._eDimensionDirection
        End Get
        Set(ByVal Value As DimensionDirections)
            Me._eDimensionDirection = Value
        End Set
    End Property
    Property LineColor() As Color
        Get
            Return Me._oLineColor
        End Get
        Set(ByVal Value As Color)
            Me._oLineColor = Value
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
    Property DimensionLineExtension() As Double
        Get
            Return Me._nDimensionLineExtension
        End Get
        Set(ByVal Value As Double)
            Me._nDimensionLineExtension = Value
        End Set
    End Property
    Property TextColor() As Color
        Get
            Return Me._oTextColor
        End Get
        Set(ByVal Value As Color)
            Me._oTextColor = Value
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
    Property TextHeight() As Double
        Get
            Return Me._nTextHeight
        End Get
        Set(ByVal Value As Double)
            Me._nTextHeight = Value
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

    Enum DimensionDirections
        Horizontal
        Vertical
    End Enum
    Public Function GetMaxX() As Double
        Dim nMaxX As Double = Me.StartPoint.x

        If Me.EndPoint.x > nMaxX Then
            nMaxX = Me.EndPoint.x
        End If

        ' The midpoint minus a non-negative offset can never exceed the larger end x, so this
        ' branch raises nMaxX only when TextOffset is negative. With x values 0 and 200 and an
        ' offset of 100, the candidate is 0, and MaxX stays 200.
        If Me.DimensionDirection = DimensionDirections.Vertical Then
            If ((Me.StartPoint.x + Me.EndPoint.x) / 2) - Me.TextOffset > nMaxX Then
                nMaxX = ((Me.StartPoint.x + Me.EndPoint.x) / 2) - Me.TextOffset
            End If
        End If

        Return nMaxX

    End Function

    Public Function GetMaxY() As Double
        Dim nMaxY As Double = Me.StartPoint.y

        If Me.EndPoint.y > nMaxY Then
            nMaxY = Me.EndPoint.y
        End If

        If Me.DimensionDirection = DimensionDirections.Horizontal Then
            ' With y values 10 and 30 and the default offset of 100, the candidate is 20 + 100 =
            ' 120, which beats 30, so GetMaxY returns 120. TextHeight is not added here.
            If ((Me.StartPoint.y + Me.EndPoint.y) / 2) + Me.TextOffset > nMaxY Then
                nMaxY = ((Me.StartPoint.y + Me.EndPoint.y) / 2) + Me.TextOffset
            End If
        End If

        Return nMaxY

    End Function

    Public Function GetMinX() As Double
        Dim nMinX As Double = Me.StartPoint.x

        If Me.EndPoint.x < nMinX Then
            nMinX = Me.EndPoint.x
        End If

        If Me.DimensionDirection = DimensionDirections.Vertical Then
            ' The Integer offset and the Double height combine as Double. With x values 0 and 200,
            ' an offset of 100 and a height of 8, the candidate is 100 - 100 - 8 = -8, so GetMinX
            ' returns -8.
            If ((Me.StartPoint.x + Me.EndPoint.x) / 2) - (Me.TextOffset) - (Me.TextHeight) < nMinX Then
                nMinX = ((Me.StartPoint.x + Me.EndPoint.x) / 2) - (Me.TextOffset) - (Me.TextHeight)
            End If
        End If

        Return nMinX

    End Function

    Public Function GetMinY() As Double
        Dim nMinY As Double = Me.StartPoint.y

        If Me.EndPoint.y < nMinY Then
            nMinY = Me.EndPoint.y
        End If

        If Me.DimensionDirection = DimensionDirections.Horizontal Then
            ' The midpoint plus a non-negative offset is never below the smaller end y, so this
            ' only lowers nMinY when TextOffset is negative. With y values 10 and 30, the result
            ' stays 10.
            If ((Me.StartPoint.y + Me.EndPoint.y) / 2) + Me.TextOffset < nMinY Then
                nMinY = ((Me.StartPoint.y + Me.EndPoint.y) / 2) + Me.TextOffset
            End If
        End If

        Return nMinY

    End Function
End Class
