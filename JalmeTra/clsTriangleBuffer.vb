Option Strict On

Public Class clsTriangleBuffer
    Inherits JalmeTra.clsDrawObject


    ''' <summary>
    ''' Names how VertexList is grouped into triangles; Strip is the default.
    ''' </summary>
    Public Enum TriangleTypes As Integer
        Strip
        Fan
        List
    End Enum


    ''' <summary>
    ''' Starts empty; ArrayList entries are untyped, so nothing here restricts what is added.
    ''' </summary>
    Private _colVertexList As New ArrayList
    Private _nTriangleType As TriangleTypes = TriangleTypes.Strip


    Public Sub New()
        
    End Sub

    ''' <summary>
    ''' Returns the field itself, so callers adding to the returned list change this buffer
    ''' directly; the setter replaces the whole list, and Nothing is stored as given.
    ''' </summary>
    Public Property VertexList() As ArrayList
        Get
            Return _colVertexList
        End Get
        Set(ByVal value As ArrayList)
            _colVertexList = value
        End Set
    End Property

    Public Property TriangleType() As TriangleTypes
        Get
            Return _nTriangleType
        End Get
        Set(ByVal value As TriangleTypes)
            _nTriangleType = value
        End Set
    End Property

End Class
