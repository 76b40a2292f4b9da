' Base class for the draw objects: it holds a visibility flag and declares the Shademodes enum
' that subclasses inherit.
Option Strict On

Public Class clsDrawObject

    Public Enum Shademodes As Integer
        Flat
        Gouraud
        Phong
    End Enum


    ''' <summary>
    ''' Starts True, so every new object is visible until Visible is set False.
    ''' </summary>
    Private _bVisible As Boolean = True

    

    Public Property Visible() As Boolean
        Get
            Return _bVisible
        End Get
        Set(ByVal value As Boolean)
            _bVisible = value
        End Set
    End Property

End Class
