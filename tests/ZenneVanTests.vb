Imports Xunit
Imports ZenneVan

Public Class ZenneVanTests
    <Fact>
    Public Sub Vector3DConstructorWithoutNormalisingKeepsComponents()
        Dim v As New clsVector3D(3, 4, 0, False)
        Assert.Equal(5.0, v.Length, 9)
    End Sub
End Class
