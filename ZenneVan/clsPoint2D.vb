''' <summary>
''' Plain 2D point with public x and y, which stay zero when not set.
''' </summary>
Public Class clsPoint2D
    Public x As Double
    Public y As Double
    Public Sub New(ByVal nx As Double, ByVal ny As Double)
        Me.x = nx
        Me.y = ny
    End Sub
    Public Sub New()

    End Sub
End Class
