' Holds one polygon as an ordered list of 2D points, together with the drawing settings that go
' with it: fill, color, line width, width scaling, layer and texture file. The point list is kept
' by reference, so a list passed to the constructor or to Points is shared with the caller, and
' later edits on either side show up on both. The GetMin and GetMax functions scan that list to
' give the polygon's bounding extents.
Imports System
Imports System.Math
Imports System.Collections

Public Class clsPolygon

#Region "Declarations"

    'Private members
    Private _bFill As Boolean = True
    Private _szName As String = ""
    Private _oColor As Drawing.Color = Drawing.Color.Empty
    ''' <summary>
    ''' Every element must be a ZenneVan.clsPoint2D, because each extent function casts every item
    ''' to that type in its For Each loop.
    ''' </summary>
    Private _colPoints As New ArrayList
    Private _oLayer As New clsLayer
    Private _nLineWidth As Double = 1
    Private _bScaleWidth As Boolean = True
    Private _bIsZoomedExtents As Boolean = True
    Private _szTextureFile As String = ""

#End Region
#Region "Subs"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores the caller's list itself rather than a copy. Passing Nothing leaves the polygon with
    ''' no list, and the extent functions would then fail.
    ''' </summary>
    Public Sub New(ByVal colPoints As ArrayList)
        _colPoints = colPoints
    End Sub

    ''' <summary>
    ''' Builds a triangle or a quadrilateral with the points in argument order; point4 is added only
    ''' when it is supplied.
    ''' </summary>
    Public Sub New(ByVal point1 As ZenneVan.clsPoint2D, ByVal point2 As ZenneVan.clsPoint2D, ByVal point3 As ZenneVan.clsPoint2D, Optional ByVal point4 As ZenneVan.clsPoint2D = Nothing, Optional ByVal sName As String = "")
        _colPoints.Add(point1)
        _colPoints.Add(point2)
        _colPoints.Add(point3)
        If (point4 IsNot Nothing) Then _colPoints.Add(point4)
        _szName = sName
    End Sub
#End Region
#Region "Properties"
    Public Property Fill As Boolean
        Get
            Return Me._bFill
        End Get
        Set(value As Boolean)
            Me._bFill = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return _szName
        End Get
        Set(ByVal value As String)
            _szName = value
        End Set
    End Property
    Public Property Color() As Drawing.Color
        Get
            Return _oColor
        End Get
        Set(ByVal value As Drawing.Color)
            _oColor = value
        End Set
    End Property
    Public Property Points() As ArrayList
        Get
            Return _colPoints
        End Get
        Set(ByVal value As ArrayList)
            _colPoints = value
        End Set
    End Property
    Public Property Layer() As clsLayer
        Get
            Return _oLayer
        End Get
        Set(ByVal value As clsLayer)
            _oLayer = value
        End Set
    End Property
    Public Property LineWidth As Double
        Get
            Return Me._nLineWidth
        End Get
        Set(value As Double)
            Me._nLineWidth = value
        End Set
    End Property
    Public Property ScaleWidth As Boolean
        Get
            Return Me._bScaleWidth
        End Get
        Set(value As Boolean)
            Me._bScaleWidth = value
        End Set
    End Property
    ''' <summary>
    ''' Declared without a type, so it is exposed as Object; the value set is converted to Boolean
    ''' when stored.
    ''' </summary>
    Public Property IsZoomedExtents
        Get
            Return _bIsZoomedExtents
        End Get
        Set(value)
            _bIsZoomedExtents = value
        End Set
    End Property
    Public Property TextureFile As String
        Get
            Return Me._szTextureFile
        End Get
        Set(value As String)
            Me._szTextureFile = value
        End Set
    End Property
#End Region
#Region "Functions"
    ''' <summary>
    ''' Seeds the maximum from the first point and then scans every point, so an empty list throws
    ''' before the loop runs. For (1,5), (4,2), (3,7) this returns 4.
    ''' </summary>
    Public Function GetMaxX() As Double
        Dim nMax As Double = _colPoints(0).x
        For Each point As ZenneVan.clsPoint2D In _colPoints
            If point.x > nMax Then
                nMax = point.x
            End If
        Next
        Return nMax
    End Function
    ''' <summary>
    ''' Same scan on y; for the example points above it returns 7.
    ''' </summary>
    Public Function GetMaxY() As Double
        Dim nMax As Double = _colPoints(0).y
        For Each point As ZenneVan.clsPoint2D In _colPoints
            If point.y > nMax Then
                nMax = point.y
            End If
        Next
        Return nMax
    End Function
    ''' <summary>
    ''' Mirror of GetMaxX with the comparison reversed; for the example points above it returns 1.
    ''' </summary>
    Public Function GetMinX() As Double
        Dim nMin As Double = _colPoints(0).x
        For Each point As ZenneVan.clsPoint2D In _colPoints
            If point.x < nMin Then
                nMin = point.x
            End If
        Next
        Return nMin
    End Function
    ''' <summary>
    ''' For the example points above this returns 2.
    ''' </summary>
    Public Function GetMinY() As Double
        Dim nMin As Double = _colPoints(0).y
        For Each point As ZenneVan.clsPoint2D In _colPoints
            If point.y < nMin Then
                nMin = point.y
            End If
        Next
        Return nMin
    End Function
#End Region

End Class
