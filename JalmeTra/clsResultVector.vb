' Pairs a position value with a 3D vector; the parameterless constructor starts with a new default
' vector.
Imports ZenneVan

Public Class clsResultVector
    Public Position As Double
    Public Vector As New ZenneVan.clsVector3D
    Public Sub New()
    End Sub

    Public Sub New(ByVal dPosition As Double, ByVal oVector As ZenneVan.clsVector3D)
        Position = dPosition
        Vector = oVector
    End Sub
End Class
