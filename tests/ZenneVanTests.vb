Imports Xunit
Imports ZenneVan

Public Class ZenneVanTests
    <Fact>
    Public Sub StringToDoubleAcceptsCommaAndPointAndGivesZeroForJunk()
        Assert.Equal(1.5, clsTextConversion.StringToDouble("1,5"))
        Assert.Equal(1.5, clsTextConversion.StringToDouble("1.5"))
        ' Surrounding spaces are tolerated, and the comma is read as the decimal separator as
        ' well.
        Assert.Equal(-0.25, clsTextConversion.StringToDouble(" -0,25 "))
        ' A lone sign, letters or more than one separator all give 0 rather than an error.
        For Each s As String In {"", "-", "abc", "1,2,3"}
            Assert.Equal(0.0, clsTextConversion.StringToDouble(s))
        Next
    End Sub

    <Fact>
    Public Sub ProjectPointToLineGivesDistanceOnSegmentAndMinusOneOffIt()
        Assert.Equal(1.0, clsMath.ProjectPointToLine(0, 0, 0, 0, 4, 0, New clsPoint3D(0, 1, 0)), 9)
        ' The point is 0.5 off the line x = 0, so -1 means off the line, not only past the ends.
        Assert.Equal(-1.0, clsMath.ProjectPointToLine(0, 0, 0, 0, 4, 0, New clsPoint3D(0.5, 1, 0)))
        ' On the line but past the end at y = 4, which also gives -1.
        Assert.Equal(-1.0, clsMath.ProjectPointToLine(0, 0, 0, 0, 4, 0, New clsPoint3D(0, 5, 0)))
    End Sub

    <Fact>
    Public Sub ClipLineSegmentTo2DRectangleWithSwappedCorners()
        ' Corners are passed as (10,10) then (0,0); the y = 5 line from x = -5 to 15 is cut to x =
        ' 0..10.
        Dim r = clsMath.ClipLineSegmentTo2DRectangle(New clsPoint2D(-5, 5), New clsPoint2D(15, 5), New clsPoint2D(10, 10), New clsPoint2D(0, 0))
        Assert.Equal({0.0, 5.0, 10.0, 5.0}, {r(0).x, r(0).y, r(1).x, r(1).y})
        Assert.Null(clsMath.ClipLineSegmentTo2DRectangle(New clsPoint2D(-5, -1), New clsPoint2D(15, -1), New clsPoint2D(10, 10), New clsPoint2D(0, 0)))
    End Sub

    <Fact>
    Public Sub LineSegmentsIntersectionMeetsOrGivesNothing()
        ' The segment lies on y = x + 2, so it crosses x = 0 at y = 2.
        Dim p = clsMath.LineSegmentsIntersection(New clsPoint2D(-1, 1), New clsPoint2D(3, 5), New clsPoint2D(0, -1000000.0), New clsPoint2D(0, 1000000.0))
        Assert.Equal(2.0, p.y, 9)
        ' The extended line y = 2x - 1 would meet x = 0 at y = -1, but the segment starts at x =
        ' 1, so there is no crossing.
        Assert.Null(clsMath.LineSegmentsIntersection(New clsPoint2D(1, 1), New clsPoint2D(3, 5), New clsPoint2D(0, -1000000.0), New clsPoint2D(0, 1000000.0)))
    End Sub
End Class
