' Draw object that keeps two integer split counts, one per axis, each starting at 1. The setters
' store whatever value is given, including zero or negative numbers.
Option Strict On

Imports ZenneVan

Public Class clsRectangle
    Inherits JalmeTra.clsDrawObject

    Private nXSplit As Integer = 1
    Private nYSplit As Integer = 1

    Public Sub New()
        
    End Sub

    Public Property XSplit() As Integer
        Get
            Return nXSplit
        End Get
        Set(ByVal value As Integer)
            nXSplit = value
        End Set
    End Property

    Public Property YSplit() As Integer
        Get
            Return nYSplit
        End Get
        Set(ByVal value As Integer)
            nYSplit = value
        End Set
    End Property

End Class
