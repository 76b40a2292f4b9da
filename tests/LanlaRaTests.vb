Imports Xunit
Imports ZenneVan
Imports JalmeTra
Imports LanlaRa

Public Class LanlaRaTests
    Private Shared Function TempPng(ByVal szName As String) As String
        Dim szDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "lanlara_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(szDir)
        Return IO.Path.Combine(szDir, szName)
    End Function

    Private Shared Function IsDark(ByVal c As Color) As Boolean
        Return c.A > 200 AndAlso c.R < 100 AndAlso c.G < 100 AndAlso c.B < 100
    End Function

    ''' <summary>Dark pixels of the PNG, per column.</summary>
    Private Shared Function DarkColumns(ByVal szFile As String, ByVal nRowFrom As Integer, ByVal nRowTo As Integer) As Integer()
        Using bmp As New Bitmap(szFile)
            Dim aCount(bmp.Width - 1) As Integer
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = Math.Max(0, nRowFrom) To Math.Min(bmp.Height - 1, nRowTo)
                    If IsDark(bmp.GetPixel(x, y)) Then aCount(x) += 1
                Next
            Next
            Return aCount
        End Using
    End Function

    <Fact>
    Public Sub CrossSectionPlotOfReinforcedRectangleIsDrawnWithLinksInsideTheSection()
        ' 0.3 x 0.5 m rectangle with four bars and two-legged links, drawn the way the concrete
        ' design report asks for it (no axes, neutral axis, clipped horizontally).
        Dim oSection As New clsSection
        oSection.SectionType = clsSection.SectionTypes.RectangleConcrete
        oSection.h = 0.5 : oSection.w = 0.3 : oSection.tw = 0.3
        oSection.enZ = 0.25 : oSection.epZ = 0.25 : oSection.enY = 0.15 : oSection.epY = 0.15
        oSection.Shape = clsShape.Rectangle(0.3, 0.5)
        Dim oRebars As New clsRebarCrossSection
        For Each z As Double In {-0.2, 0.2}
            For Each y As Double In {-0.1, 0.1}
                oRebars.MainRebarDiameters.Add(0.02)
                oRebars.MainRebarY.Add(y)
                oRebars.MainRebarZ.Add(z)
                oRebars.MainRebarTypes.Add(If(z > 0, clsUIConcreteMember.RebarType.TopBar, clsUIConcreteMember.RebarType.BottomBar))
            Next
        Next
        oRebars.ShearRebarDiameter = 0.008
        oRebars.ShearRebarSpacing = 0.15
        oRebars.ShearRebarQuantity = 2

        Dim oPlot As New CrossSectionPlot
        oPlot.Section = oSection
        oPlot.Rebars = oRebars
        oPlot.ConcreteCover = 30
        oPlot.Width = 500
        oPlot.Height = 400
        oPlot.FilePath = TempPng("SectionY.png")
        oPlot.ClipHorizontal = True
        oPlot.DrawNA = True
        oPlot.Alpha = 0
        oPlot.ZNa = 0.1
        oPlot.DrawAxis = False
        oPlot.Draw()

        Assert.True(IO.File.Exists(oPlot.FilePath), "no PNG written")
        Dim aDark As Integer() = DarkColumns(oPlot.FilePath, 0, 399)
        ' The section spans about x 146..354 in the picture: its sides are drawn there.
        Assert.True(aDark.Skip(140).Take(12).Max() > 200, "left side of the outline missing")
        Assert.True(aDark.Skip(348).Take(12).Max() > 200, "right side of the outline missing")
        ' Left of the section only the neutral axis crosses: no link leg stands there.
        Assert.True(aDark.Take(130).Max() < 10, "a link leg is drawn outside the section")
    End Sub

    <Fact>
    Public Sub MemberDrawingOfSteelBeamIsWrittenAsPng()
        ' A 6 m I-beam 0.3 m deep, as the steel and timber member reports draw it.
        Dim oSection As New clsSection
        oSection.SectionType = clsSection.SectionTypes.IHotrolledparallel
        oSection.h = 0.3 : oSection.w = 0.15 : oSection.tf = 0.0107 : oSection.tw = 0.0071
        oSection.enZ = 0.15 : oSection.epZ = 0.15
        Dim oBeam As New clsBeam
        oBeam.StartPoint = New clsPoint3D(0, 0, 0)
        oBeam.EndPoint = New clsPoint3D(6, 0, 0)
        oBeam.Section = oSection
        Dim oDrawing As New MemberDrawing
        oDrawing.Beam = oBeam
        oDrawing.FilePath = TempPng("MemberDrawing.png")
        oDrawing.Draw()

        Assert.True(IO.File.Exists(oDrawing.FilePath), "no PNG written")
        Dim aDark As Integer() = DarkColumns(oDrawing.FilePath, 0, 599)
        ' The beam's outline (top and bottom edge) runs along the whole length.
        Assert.True(aDark.Skip(200).Take(1100).Count(Function(n) n >= 2) > 1000, "beam outline missing")
    End Sub

    <Fact>
    Public Sub ReportDiagramDrawsEachSeriesThroughItsValuesAndTheLimitDashed()
        ' Shaped like the footing's crack-width diagram: four series over one x list, the limit
        ' dashed, legends, titles, fixed minimum and a factor.
        Dim aX As New List(Of Double)({0.0, 0.5, 1.0, 1.5, 2.0})
        Dim aY(3) As List(Of Double)
        aY(0) = New List(Of Double)({0.0, 0.0001, 0.00015, 0.0001, 0.0})
        aY(1) = New List(Of Double)({0.0, 0.00008, 0.00012, 0.00008, 0.0})
        aY(2) = New List(Of Double)({0.0, 0.00012, 0.0002, 0.00012, 0.0})
        aY(3) = New List(Of Double)({0.0003, 0.0003, 0.0003, 0.0003, 0.0003})
        Dim oDiagram As New ReportDiagram
        oDiagram.XValues = {aX, aX, aX, aX}
        oDiagram.YValues = aY
        oDiagram.LineTypes = New List(Of clsLineType.LineTypes)({clsLineType.LineTypes.Continuous, clsLineType.LineTypes.Continuous, clsLineType.LineTypes.Continuous, clsLineType.LineTypes.Dashed})
        oDiagram.LineWidths = New List(Of Double)({6.0, 4.0, 2.0, 2.0})
        oDiagram.VerticalTitle = "wk (mm)"
        oDiagram.HorizontalTitle = "l (m)"
        oDiagram.Legends = {"quasi-permanent", "frequent", "governing", "w max"}
        oDiagram.Width = 1300
        oDiagram.Height = 600
        oDiagram.AutoYmin = False
        oDiagram.MinYValue = 0.0
        oDiagram.YValuesFactor = 1000.0
        oDiagram.Scale = 25
        oDiagram.FilePath = TempPng("crackX.png")
        oDiagram.Draw()

        Assert.True(IO.File.Exists(oDiagram.FilePath), "no PNG written")
        ' Row 469 is 0 and row 55 is 0.3 mm; x 0.5, 1 and 1.5 m are columns 378, 575 and 773. The
        ' solid series pass through their values there, the limit is dashed along row 55.
        Dim aColumn As Integer() = {0, 378, 575, 773}
        For nSeries As Integer = 0 To 2
            For i As Integer = 1 To 3
                Dim nRow As Integer = CInt(469 - aY(nSeries)(i) * 1380000.0)
                Assert.True(DarkColumns(oDiagram.FilePath, nRow - 2, nRow + 2)(aColumn(i)) > 0, "series " & nSeries & " missing at x " & aX(i))
            Next
        Next
        Dim nShare As Double = DarkColumns(oDiagram.FilePath, 55, 55).Skip(200).Take(750).Count(Function(n) n > 0) / 750.0
        Assert.InRange(nShare, 0.3, 0.85)
    End Sub

    ' A series whose Y (or X) values differ by less than the diagram's smallest span is drawn
    ' across the middle of the plot, on a range centred on its values.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub ReportDiagramCentresANearlyFlatSeries(bFlatX As Boolean)
        Dim aFlat As New List(Of Double)({50.00001, 50.00002, 50.00003})
        Dim aRise As New List(Of Double)({0.0, 1.0, 2.0})
        Dim oDiagram As New ReportDiagram
        oDiagram.XValues = {If(bFlatX, aFlat, aRise)}
        oDiagram.YValues = {If(bFlatX, aRise, aFlat)}
        oDiagram.ShowHorizontalOrigin = False
        oDiagram.ShowVerticalOrigin = False
        oDiagram.FilePath = TempPng("flat.png")
        oDiagram.Draw()

        ' The plot's middle lies near row 185 and, as the Y labels' width shifts it, column 430 to
        ' 460; the series runs diagonally through it.
        Dim aDark As Integer() = DarkColumns(oDiagram.FilePath, 170, 200)
        Assert.True(aDark.Skip(420).Take(61).Max() > 0, "series not drawn across the middle of the plot")
    End Sub

    ' Four series at Scale 30 (axis width 3) drawn once with the default line types and widths and
    ' once with those same types and widths given: the legend samples follow the series either way,
    ' so the two pictures are the same.
    <Fact>
    Public Sub ReportDiagramDefaultLegendSamplesMatchTheirSeries()
        Dim aFiles(1) As String
        For k As Integer = 0 To 1
            Dim oDiagram As New ReportDiagram With {.Scale = 30, .Legends = {"a", "b", "c", "d"}, .FilePath = TempPng("legend.png")}
            oDiagram.XValues = {New List(Of Double)({0.0, 1.0})}
            oDiagram.YValues = {New List(Of Double)({0.0, 1.0}), New List(Of Double)({1.0, 2.0}), New List(Of Double)({2.0, 3.0}), New List(Of Double)({3.0, 4.0})}
            If k = 1 Then
                oDiagram.LineTypes = New List(Of clsLineType.LineTypes)({clsLineType.LineTypes.Solid, clsLineType.LineTypes.Solid, clsLineType.LineTypes.Hidden, clsLineType.LineTypes.Hidden})
                oDiagram.LineWidths = New List(Of Double)({4.8, 3.0, 3.0, 4.2})
            End If
            oDiagram.Draw()
            aFiles(k) = oDiagram.FilePath
        Next
        Dim aDefault As Integer() = DarkColumns(aFiles(0), 0, 399)
        Assert.Equal(DarkColumns(aFiles(1), 0, 399), aDefault)
    End Sub

    ' Every linear dimension (member and footing drawings) ends in a diagonal tick across each end.
    <Fact>
    Public Sub LinearDimensionDrawsItsEndTicks()
        Dim oView As New View2D With {.PicWidth = 600, .PicHeight = 400}
        oView.AddLinearDimension(New clsPoint2D(0, 0), New clsPoint2D(4, 0), clsLinearDimension.DimensionDirections.Horizontal, 2).DimensionLineExtension = 10
        Using bmp As New Bitmap(600, 400), g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            oView.DrawGraphics(g)
            ' The dimension line lies on row 160 from x 300 to 520 (scale 55, offsets 300 and 130); each
            ' tick runs from 10 px right and above an end to 10 px left and below it.
            For Each x As Integer In {300, 520}
                Assert.True(Enumerable.Range(-1, 3).Any(Function(d) bmp.GetPixel(x + 5 + d, 155).R < 160), "no tick at x " & x)
            Next
        End Using
    End Sub
End Class
