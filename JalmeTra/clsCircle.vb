' Draw object with no members of its own; inherits Visible and Shademodes from clsDrawObject.
Option Strict On

Public Class clsCircle
    Inherits JalmeTra.clsDrawObject


    Public Sub New()
        

    End Sub

End Class
