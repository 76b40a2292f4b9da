Option Explicit On
Option Strict On
Imports ZenneVan
''' <summary>
''' One straight edge of a section outline in 2D section coordinates. clsSectionFan reads only
''' StartPoint, treating consecutive start points as the polygon corners.
''' </summary>
Public Class clsSegment
    Private _szName As String 'first point name is contained within shape or polygon class
    Private _oStartPoint As clsPoint2D
    ''' <summary>Start point of line segment that makes up a shape</summary>
    Property StartPoint() As clsPoint2D
        Get
            Return _oStartPoint
        End Get
        Set(ByVal value As clsPoint2D)
            _oStartPoint = value
        End Set
    End Property
    Private _oEndPoint As clsPoint2D
    Property EndPoint() As clsPoint2D
        ''' <summary>End point of line segment that makes up a shape</summary>
        Get
            Return _oEndPoint
        End Get
        Set(ByVal value As clsPoint2D)
            _oEndPoint = value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
    End Sub
    Property Name() As String
        Get
            Return _szName
        End Get
        Set(ByVal value As String)
            _szName = value
        End Set
    End Property
End Class
