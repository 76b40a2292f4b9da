' Draw object adding no members; Visible and Shademodes come from clsDrawObject.
Option Strict On

Imports ZenneVan

Public Class clsCylinder
    Inherits JalmeTra.clsDrawObject

    
    Public Sub New()
        
    End Sub

End Class
