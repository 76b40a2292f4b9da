''' <summary>
''' Contract for elements that add themselves to a Direct3D object list or a GDI draw-object array.
''' </summary>
Public Interface IDrawObject

    Sub AddD3DDrawObjects(ByVal colObjects As ArrayList)
    Function AddGDIDrawObjects(ByRef aObjects() As clsGDIDrawObject, ByVal nNextIndex As Integer) As Integer
    Overloads ReadOnly Property IsDrawableElement As Boolean

End Interface
