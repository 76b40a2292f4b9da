Imports System.Reflection
Imports Xunit
Imports ZenneVan
Imports JalmeTra
Imports PririTix

Public Class PririTixTests
    Private oBeam As clsBeam
    Private oSupport As clsSupport
    Private oPic As Control
    Private oPicked As Object

    ' The view as StaticsUI sets it up: XY work plane (elevation 0, grid 1), object selection on.
    ' Two nodes off the grid, a beam between them and a support at the first node.
    Private Function NewView() As View3D
        Dim oModel As New clsModel(New clsVector3D(0, 0, -1, False), New clsVector3D(1, 0, 0, False), New clsVector3D(1, 2, -1, True))
        Dim n1 As New clsNode(0.5, 0.5, 0) With {.Id = 1}, n2 As New clsNode(3.5, 0.5, 0) With {.Id = 2}
        oModel.AddElement(n1) : oModel.AddElement(n2)
        oBeam = New clsBeam With {.StartNode = n1, .EndNode = n2, .Id = 7, .DrawXaxisLine = True}
        oBeam.Section = New clsSection With {.Shape = clsShape.Rectangle(0.2, 0.3)}
        Dim oX As New clsVector3D(oBeam.StartPoint, oBeam.EndPoint, True)
        Dim aBase() As clsVector3D = clsMatrixTools.GetSpaceBase(oX, oModel.GravityVector, oModel.VerticalBarFlangeDirection, 0)
        oBeam.SpaceBase = {oX, aBase(0), aBase(1)}
        oModel.AddElement(oBeam)
        oSupport = New clsSupport With {.TargetNode = n1, .Id = 9}
        oModel.AddElement(oSupport)
        Dim v As New View3D With {.Size = New Size(600, 400), .Model = oModel}
        v.Shademode = View3D.eShademodes.RenderFill
        v.SelectFunction = Sub(o, m) oPicked = o
        v.ClearSelectionFunction = Sub() oPicked = Nothing
        v.WorkPlane = New clsWorkPlane With {.BasePlane = clsWorkPlane.BasePlanes.XOY, .Elevation = 0, .GridSpacing = 1}
        v.ViewerState = View3D.ViewerStates.ObjectSelect
        v.AlwaysAllowSelectObject = True
        oPic = v.Controls.Find("pic", True)(0)
        Paint(v)
        Return v
    End Function

    Private Shared Sub Paint(v As View3D)
        Using bmp As New Bitmap(600, 400), g = Graphics.FromImage(bmp)
            v.DrawGraphics(g)
        End Using
    End Sub

    ' Moves the mouse to p, paints (which finds the snap target) and clicks there.
    Private Sub ClickAt(v As View3D, p As Point)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
        Dim f = BindingFlags.Instance Or BindingFlags.NonPublic
        GetType(Control).GetMethod("OnMouseMove", f).Invoke(oPic, {New MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 0)})
        Paint(v)
        GetType(Control).GetMethod("OnMouseDown", f).Invoke(oPic, {e})
    End Sub

    Private Function Line(v As View3D) As clsMemberLine
        Return v.aObjects.OfType(Of clsMemberLine)().Single()
    End Function

    <Fact>
    Public Sub AddMemberSnapToExistingNodeReturnsThatNodesPoint()
        Dim v = NewView()
        Dim bDone As Boolean = False
        v.ResetSnapRequests()
        v.SnapRequests.Add(New clsSnapRequest With {.SnapMode = View3D.SnapModes.GridPoint + View3D.SnapModes.ObjectSnapModes_ExistingNodes})
        v.SnapFinishedFunction = Sub() bDone = True
        v.BeginSnap()
        Dim p = Line(v).ScreenEndPoint
        ClickAt(v, New Point(p.X + 3, p.Y - 2))
        Assert.True(bDone)
        Dim oPoint = v.FinishedSnapRequests(0).SelectedPoint
        Assert.Equal({3.5, 0.5, 0.0}, {oPoint.x, oPoint.y, oPoint.z})
    End Sub

    <Fact>
    Public Sub ClickOnMemberSelectsItsLineWithTheMembersId()
        Dim v = NewView()
        Dim l = Line(v)
        ClickAt(v, New Point((l.ScreenStartPoint.X + l.ScreenEndPoint.X) \ 2, l.ScreenStartPoint.Y + 2))
        Assert.Same(l, oPicked)
        Assert.Equal(oBeam.Id, CType(oPicked, clsMemberLine).Id)
        Assert.Same(oBeam, l.ModelElementReference)
    End Sub

    ' The footing dialog's PointSnap must pick the support (its id names the footing's support).
    <Fact>
    Public Sub FootingPointSnapPicksTheSupport()
        Dim v = NewView()
        v.SnapRequests.Add(New clsSnapRequest With {.SnapMode = View3D.SnapModes.PointSnap})
        v.SnapFinishedFunction = Sub()
                                 End Sub
        v.BeginSnap()
        Dim p = Line(v).ScreenStartPoint
        ClickAt(v, New Point(p.X, p.Y + 20))
        Assert.Equal(oSupport.Id, v.FinishedSnapRequests(0).SelectedObject.Id)
    End Sub
    ' Zoomed out to the densest grid CreateSnapGrid still draws (60 cells across) on the default size.
    <Fact>
    Public Sub ZoomedOutWorkPlaneGridStillPaints()
        Dim v = NewView()
        v.Size = New Size(1082, 748)
        v.Zoom(17.8 / 70)
        Using bmp As New Bitmap(1082, 748), g = Graphics.FromImage(bmp)
            v.DrawGraphics(g)
        End Using
    End Sub

    Private Shared Function EmptyView() As View3D
        Return New View3D With {.Size = New Size(600, 400), .Model = New clsModel(New clsVector3D(0, 0, -1, False), New clsVector3D(1, 0, 0, False), New clsVector3D(1, 2, -1, True))}
    End Function

    ' A new statics file: empty model with the start-up XY work plane and its snap grid.
    <Fact>
    Public Sub EmptyModelWithWorkPlaneGridPaints()
        Dim v = EmptyView()
        v.WorkPlane = New clsWorkPlane With {.BasePlane = clsWorkPlane.BasePlanes.XOY, .Elevation = 0, .GridSpacing = 1}
        v.RefreshItems()
        Paint(v)
    End Sub

    ' StaticsUI.UpdateModel centres the pivot after RefreshItems, also when the model holds nothing drawable.
    <Fact>
    Public Sub EmptyModelCentresThePivot()
        Dim v = EmptyView()
        v.RefreshItems()
        v.CenterRotationPivot()
    End Sub

    ' A click released on the view before its first frame must not break the next paint.
    <Fact>
    Public Sub MouseUpBeforeFirstPaintKeepsTheViewPainting()
        Dim v = EmptyView()
        Dim oPic As Control = v.Controls.Find("pic", True)(0)
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oPic, {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
        Paint(v)
    End Sub
End Class
