' Hosts a picture box that draws a collection of 2D elements: lines, arcs, ellipses, rectangles,
' polygons, text and dimensions. Elements are given in drawing units and mapped to pixels. Each
' Add method creates an element, appends it to the shared element collection and returns it, so
' the caller can set more properties before the next refresh. Painting walks the collection in
' insertion order and dispatches on each element's type name to a private draw routine. Every draw
' routine maps coordinates through the same scale factors and offsets, flipping y so that drawing
' y grows upward. Mouse drag changes the offsets, the wheel changes the scale factors, and ZoomAll
' sets both from the elements' extents; ZoomAll does not repaint, so callers refresh afterwards as
' the zoom button does.
Imports ZenneVan
Public Class View2D

    Public oPublicContextMenu = Nothing
    Public oMainContainer = Nothing

    ''' <summary>
    ''' Pixel offsets of the drawing origin: screen x = x * nXScaleFactor + nXoffset and screen y =
    ''' picture height - (y * nYScaleFactor + nYoffset). With these defaults and a 400-pixel-high
    ''' picture, point (2, 1) lands at pixel (410, 215).
    ''' </summary>
    Private nXoffset As Double = 300
    Private nYoffset As Double = 130
    ''' <summary>
    ''' Pixels per drawing unit. Every change made in this class sets both factors to the same
    ''' value, which is why pen widths are scaled by the X factor alone.
    ''' </summary>
    Private nXScaleFactor As Double = 55
    Private nYScaleFactor As Double = 55
    ''' <summary>
    ''' Drag state is set on mouse down and cleared on mouse up. nCurX and nCurY hold the last pixel
    ''' position, so each move event pans only by the step since the previous event.
    ''' </summary>
    Private bMouseDown As Boolean = False
    Private nCurX As Double = 0
    Private nCurY As Double = 0
    ''' <summary>
    ''' Elements to draw, in the order they were added; later elements paint over earlier ones. Any
    ''' object can be added, but only the type names handled in DrawGraphics are drawn.
    ''' </summary>
    Private _colElements As Collection = New Collection
    ''' <summary>
    ''' Replacing the collection takes effect on the next refresh, and the Add methods append to
    ''' whichever collection is current.
    ''' </summary>
    Public Property Elements() As Collection
        Get
            Return Me._colElements
        End Get
        Set(ByVal vNewValue As Collection)
            Me._colElements = vNewValue
        End Set
    End Property
    ''' <summary>
    ''' When set, Paint fills the picture with a vertical white-to-grey gradient before drawing the
    ''' elements.
    ''' </summary>
    Private _bUseGradientBackground As Boolean = True
    Public Property UseGradientBackground() As Boolean
        Get
            Return Me._bUseGradientBackground
        End Get
        Set(ByVal vNewValue As Boolean)
            Me._bUseGradientBackground = vNewValue
        End Set
    End Property
    Private _colLayers As Collection = New Collection
    Public Property Layers() As Collection
        Get
            Return Me._colLayers
        End Get
        Set(ByVal vNewValue As Collection)
            Me._colLayers = vNewValue
        End Set
    End Property
    ''' <summary>
    ''' Applied to the Graphics at the start of each DrawGraphics call.
    ''' </summary>
    Private _oSmoothingMode As System.Drawing.Drawing2D.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
    Public Property SmoothingMode() As System.Drawing.Drawing2D.SmoothingMode
        Get
            Return Me._oSmoothingMode
        End Get
        Set(ByVal vNewValue As System.Drawing.Drawing2D.SmoothingMode)
            Me._oSmoothingMode = vNewValue
        End Set
    End Property
    ''' <summary>
    ''' Together with the height below, this is used for the y flip and the gradient size.
    ''' pic_Resize keeps both in step with the picture box, and DrawGraphics fills them from the
    ''' picture box only while they are still zero.
    ''' </summary>
    Private _nPicWidth As Integer = 0 'View graph width
    Public Property PicWidth() As Integer
        Get
            Return Me._nPicWidth
        End Get
        Set(ByVal vNewValue As Integer)
            Me._nPicWidth = vNewValue
        End Set
    End Property
    Private _nPicHeight As Integer = 0 'View graph height
    Public Property PicHeight() As Integer
        Get
            Return Me._nPicHeight
        End Get
        Set(ByVal vNewValue As Integer)
            Me._nPicHeight = vNewValue
        End Set
    End Property
    Private _ScalingFactor As Double = 0
    Public Property ScalingFactor() As Double
        Get
            Return Me._ScalingFactor
        End Get
        Set(ByVal vNewValue As Double)
            Me._ScalingFactor = vNewValue
        End Set
    End Property
    ''' <summary>
    ''' When False, dragging and the mouse wheel leave the view unchanged; mouse down and up still
    ''' track the button state.
    ''' </summary>
    Private _bMouseActionsEnabled As Boolean = True
    Public Property MouseActionsEnabled() As Boolean
        Get
            Return Me._bMouseActionsEnabled
        End Get
        Set(ByVal vNewValue As Boolean)
            Me._bMouseActionsEnabled = vNewValue
        End Set
    End Property
    Private _bHidden As Boolean
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.DisplayName("Note")> _
    <System.ComponentModel.Description("Note to be displayed in the report")> _
    Public Property Hidden() As Boolean
        Get
            Return _bHidden
        End Get
        Set(ByVal Value As Boolean)
            _bHidden = Value
        End Set
    End Property
    Private _bShowToolbar As Boolean = False
    ''' <summary>
    ''' The setter also shows or hides ToolStrip1, so the stored flag and the toolbar's visibility
    ''' change together.
    ''' </summary>
    Public Property ShowToolbar() As Boolean
        Get
            Return Me._bShowToolbar
        End Get
        Set(ByVal bNewValue As Boolean)
            Me._bShowToolbar = bNewValue
            ToolStrip1.Visible = bNewValue
        End Set
    End Property
    ''' <summary>
    ''' Only the border follows design mode here; padding is left as it is.
    ''' </summary>
    Sub SetDesignMode(ByVal bDesignMode As Boolean)
        SetBorder(bDesignMode)
    End Sub
    ''' <summary>
    ''' Design mode gets a 15-pixel padding on every side, otherwise none.
    ''' </summary>
    Private Sub SetPadding(ByVal bDesignMode As Boolean)
        If bDesignMode Then
            Me.Padding = New Windows.Forms.Padding(15)
        Else
            Me.Padding = New Windows.Forms.Padding(0)
        End If
    End Sub
    Private Sub SetBorder(ByVal bDesignMode As Boolean)
        If bDesignMode Then
            Me.BorderStyle = BorderStyle.Fixed3D
        Else
            Me.BorderStyle = BorderStyle.None
        End If
    End Sub
    ''' <summary>
    ''' Writes a section header and an empty brace pair, each indented one tab deeper than nLevel;
    ''' for nLevel 0 each of the three lines gets one tab.
    ''' </summary>
    Sub WriteProperties(ByRef oFile As System.IO.StreamWriter, ByVal nLevel As Integer)
        'Writes the class properties into the file oFile
        WriteALine("[View2D]", oFile, nLevel + 1)
        WriteALine("{", oFile, nLevel + 1)
        WriteALine("}", oFile, nLevel + 1)
    End Sub
    ''' <summary>
    ''' Prefixes the text with nLevel tab characters. A zero or negative level writes the text
    ''' unindented, because the String constructor is only reached for positive counts.
    ''' </summary>
    Private Sub WriteALine(ByVal szText As String, ByRef oFile As System.IO.StreamWriter, ByVal nLevel As Integer)
        Dim szTabs As String = ""
        If nLevel > 0 Then
            szTabs = New String(Chr(9), nLevel)
        End If
        oFile.WriteLine(szTabs & szText)
    End Sub


    ''' <summary>
    ''' Appends the line to Elements and returns it so callers can set color, width, line type or
    ''' leaders. Nothing is repainted until the next refresh.
    ''' </summary>
    Public Function AddLine(ByVal p1 As clsPoint2D, ByVal p2 As clsPoint2D) As clsLine
        Dim oLine As clsLine = New clsLine()
        oLine.StartPoint = p1
        oLine.EndPoint = p2
        _colElements.Add(oLine)
        Return oLine
    End Function
    ''' <summary>
    ''' Returns an empty polygon that is already in Elements. Its points must be filled in before it
    ''' is painted, since DrawPolygon builds its pixel array from them.
    ''' </summary>
    Public Function AddPolygon() As clsPolygon
        Dim oPolygon As New clsPolygon()
        _colElements.Add(oPolygon)
        Return oPolygon
    End Function
    ''' <summary>
    ''' Angles go unchanged to Graphics.DrawArc, which reads them in degrees; because y is flipped
    ''' on screen, a positive sweep turns clockwise as seen.
    ''' </summary>
    Public Function AddArc(ByVal oCenterPoint As clsPoint2D, ByVal nHorizontalRadius As Double, ByVal nVerticalRadius As Double, ByVal nStartAngle As Double, ByVal nSweepAngle As Double) As clsArc
        Dim oArc As New clsArc()
        oArc.CenterPoint = oCenterPoint
        oArc.HorizontalRadius = nHorizontalRadius
        oArc.VerticalRadius = nVerticalRadius
        oArc.StartAngle = nStartAngle
        oArc.SweepAngle = nSweepAngle
        _colElements.Add(oArc)
        Return oArc
    End Function
    ''' <summary>
    ''' The bounding box is centered on the mapped center point and is twice each radius in pixels.
    ''' For radius 1 at scale 55, that is a 110-pixel box starting 55 pixels left of and above the
    ''' center. Assigning to Integer rounds each value to the nearest whole pixel.
    ''' </summary>
    Private Sub DrawArc(ByVal g As Graphics, ByVal oArc As clsArc)
        Dim ViewCenterPoint As Double() = GetViewPoint(oArc.CenterPoint)
        Dim nAxe1 As Integer = oArc.HorizontalRadius * nXScaleFactor * 2
        Dim nAxe2 As Integer = oArc.VerticalRadius * nYScaleFactor * 2
        Dim x As Integer = ViewCenterPoint(0) - oArc.HorizontalRadius * nXScaleFactor
        Dim y As Integer = ViewCenterPoint(1) - oArc.VerticalRadius * nYScaleFactor
        Dim ArcFrame As New Rectangle(x, y, nAxe1, nAxe2)
        Dim oColor As Color
        ' Color falls back from the element to its layer, then to black when both are empty.
        If oArc.Color = Color.Empty Then
            If oArc.Layer.Color = Color.Empty Then
                oColor = Color.Black
            Else
                oColor = oArc.Layer.Color
            End If
        Else
            oColor = oArc.Color
        End If
        Dim nPenWidth As Single
        ' A line width of zero means the layer's width is used.
        If oArc.LineWidth = 0 Then
            nPenWidth = oArc.Layer.LineWidth
        Else
            nPenWidth = oArc.LineWidth
        End If
        If oArc.ScaleWidth Then
            ' With ScaleWidth set, the width is in drawing units. For example, 0.1 at scale 55 is
            ' 5.5 pixels.
            nPenWidth = nPenWidth * nXScaleFactor
        End If
        g.DrawArc(New Pen(oColor, nPenWidth), ArcFrame, Convert.ToSingle(oArc.StartAngle), Convert.ToSingle(oArc.SweepAngle))
    End Sub

    ''' <summary>
    ''' Appends an ellipse; DrawEllipse reads its Fill and Width, and a zero Width means the layer's
    ''' width.
    ''' </summary>
    Public Function AddEllipse(ByVal oCenterPoint As clsPoint2D, ByVal nHorizontalRadius As Double, ByVal nVerticalRadius As Double) As clsEllipse
        Dim oEllipse As New clsEllipse()
        oEllipse.CenterPoint = oCenterPoint
        oEllipse.HorizontalRadius = nHorizontalRadius
        oEllipse.VerticalRadius = nVerticalRadius
        _colElements.Add(oEllipse)
        Return oEllipse
    End Function
    ''' <summary>
    ''' Corners may be given in any order; DrawRectangle sorts out the top-left corner and the size
    ''' at paint time.
    ''' </summary>
    Public Function AddRectangle(ByVal oStartPoint As clsPoint2D, ByVal oEndPoint As clsPoint2D) As clsRectangle
        Dim oRectangle As New clsRectangle()
        oRectangle.StartPoint = oStartPoint
        oRectangle.EndPoint = oEndPoint
        _colElements.Add(oRectangle)
        Return oRectangle
    End Function
    ''' <summary>
    ''' Appends any object as it is. Only types whose name DrawGraphics recognizes are painted, and
    ''' ZoomAll calls the extent members on every element, so each added object needs them.
    ''' </summary>
    Public Sub AddEntiry(ByVal oObject As Object)
        _colElements.Add(oObject)
    End Sub
    ''' <summary>
    ''' nTextOffset moves the dimension line away from the measured points in drawing units: along y
    ''' for horizontal dimensions and along negative x for vertical ones.
    ''' </summary>
    Public Function AddLinearDimension(ByVal oStartPoint As clsPoint2D, ByVal oEndPoint As clsPoint2D, ByVal eDirection As clsLinearDimension.DimensionDirections, ByVal nTextOffset As Integer) As clsLinearDimension
        Dim oLinearDimension As New clsLinearDimension()
        oLinearDimension.StartPoint = oStartPoint
        oLinearDimension.EndPoint = oEndPoint
        oLinearDimension.DimensionDirection = eDirection
        oLinearDimension.TextOffset = nTextOffset
        _colElements.Add(oLinearDimension)
        Return oLinearDimension
    End Function
    Public Function AddAlignedDimension(ByVal oStartPoint As clsPoint2D, ByVal oEndPoint As clsPoint2D, ByVal nTextOffset As Integer) As clsAlignedDimension
        Dim oAlignedDimension As New clsAlignedDimension()
        oAlignedDimension.StartPoint = oStartPoint
        oAlignedDimension.EndPoint = oEndPoint
        oAlignedDimension.TextOffset = nTextOffset
        _colElements.Add(oAlignedDimension)
        Return oAlignedDimension
    End Function
    ''' <summary>
    ''' The text is anchored at the mapped insertion point and drawn with the element's own font,
    ''' size, rotation and string format.
    ''' </summary>
    Public Function AddText(ByVal szText As String, ByVal oInsertionPoint As clsPoint2D) As clsText
        Dim oText As New clsText()
        oText.Text = szText
        oText.InsertionPoint = oInsertionPoint
        _colElements.Add(oText)
        Return oText
    End Function
    ''' <summary>
    ''' This overload only creates the dimension and does not add it to Elements, so it is painted
    ''' only after being passed to AddEntiry.
    ''' </summary>
    Public Function AddAlignedDimension() As clsAlignedDimension
        Dim oAlignedDimension As clsAlignedDimension = New clsAlignedDimension()
        Return (oAlignedDimension)
    End Function
    Public Sub ExportToDxf(ByVal szFilename As String)
    End Sub
    Public Enum HTMLImageFormat
        jpg
        gif
    End Enum
    Public Sub SaveImageToFile(ByVal szFilePath As String, ByVal oFormat As HTMLImageFormat)
    End Sub
    ''' <summary>
    ''' Sample content: a center line from (-4, 0) to (4, 5), with horizontal and vertical
    ''' dimensions between the same two points, followed by a repaint.
    ''' </summary>
    Private Sub AddItems()
        Dim oP1 As New clsPoint2D(-4, 0)
        Dim oP2 As New clsPoint2D(4, 5)
        Dim oAxle As clsLine = AddLine(oP1, oP2)
        ' Opaque yellow line at a fixed 2 pixels. ScaleWidth False keeps the width constant while
        ' zooming, and LineTypeScale 50 sets the dash period in pixels.
        oAxle.Color = System.Drawing.Color.FromArgb(255, 220, 220, 0)
        oAxle.LineType.LineType = clsLineType.LineTypes.Center
        oAxle.LineType.LineTypeScale = 50
        oAxle.LineWidth = 2
        oAxle.ScaleWidth = False
        AddLinearDimension(oP1, oP2, clsLinearDimension.DimensionDirections.Horizontal, -4)
        AddLinearDimension(oP1, oP2, clsLinearDimension.DimensionDirections.Vertical, 6)
        pic.Refresh()
    End Sub

    ''' <summary>
    ''' Records the press position so the first move event pans by the distance from here.
    ''' </summary>
    Private Sub pic_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pic.MouseDown
        bMouseDown = True
        nCurX = e.X
        nCurY = e.Y
    End Sub

    ''' <summary>
    ''' Pans by the step since the last event. Dragging 10 pixels right adds 10 to nXoffset.
    ''' Dragging 10 pixels down subtracts 10 from nYoffset, which moves the drawing down because
    ''' screen y is the picture height minus the mapped y.
    ''' </summary>
    Private Sub pic_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pic.MouseMove
        If bMouseDown And _bMouseActionsEnabled Then
            Dim nXDiff As Integer = e.X - nCurX
            Dim nYDiff As Integer = e.Y - nCurY
            nCurX = e.X
            nCurY = e.Y
            nXoffset += nXDiff
            nYoffset -= nYDiff
            pic.Refresh()
        End If
    End Sub

    Private Sub pic_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pic.MouseUp
        bMouseDown = False
    End Sub

    ''' <summary>
    ''' Runs on every refresh: the optional gradient first, then the elements. With an empty
    ''' collection only the background is painted.
    ''' </summary>
    Private Sub pic_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pic.Paint

        If _bUseGradientBackground Then
            ' The rectangle is one pixel smaller than the picture in each direction. The 90-degree
            ' angle runs the gradient from white at the top to the grey tone at the bottom.
            Dim rectDest As Rectangle = New Rectangle(0, 0, Me._nPicWidth - 1, Me._nPicHeight - 1)
            Using LinearBrush As New System.Drawing.Drawing2D.LinearGradientBrush(rectDest, Color.White, Color.FromArgb(255, 230, 230, 220), 90.0F)
                e.Graphics.FillRectangle(LinearBrush, rectDest)
            End Using
        End If
        If _colElements.Count > 0 Then
            DrawGraphics(e.Graphics)
        End If
    End Sub
    ''' <summary>
    ''' Accepts any Graphics; it sets the smoothing mode and then draws each element in collection
    ''' order.
    ''' </summary>
    Public Sub DrawGraphics(ByVal g As Graphics)
        g.SmoothingMode = _oSmoothingMode
        ' The size is taken from the picture box only while it is still zero, so a non-zero
        ' PicWidth or PicHeight set by a caller stays in use until the next resize.
        If _nPicWidth = 0 Then _nPicWidth = pic.Width
        If _nPicHeight = 0 Then _nPicHeight = pic.Height
        For Each oObject As Object In _colElements
            ' Dispatch uses the runtime type's short name, so a subclass with another name, or any
            ' unlisted type, is skipped without error.
            Dim szObjectType As String = oObject.GetType.Name
            Select Case szObjectType
                Case "clsLine"
                    DrawLine(g, oObject)
                Case "clsEllipse"
                    DrawEllipse(g, oObject)
                Case "clsText"
                    DrawText(g, oObject)
                Case "clsLinearDimension"
                    DrawLinearDimension(g, oObject)
                Case "clsAlignedDimension"
                    DrawAlignedDimension(g, oObject)
                Case "clsRectangle"
                    DrawRectangle(g, oObject)
                Case "clsArc"
                    DrawArc(g, oObject)
                Case "clsPolygon"
                    DrawPolygon(g, oObject)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Same color and pen-width rules as DrawArc. Each point is mapped with the GetViewPoint
    ''' formula, and constructing the Point rounds each pixel coordinate to a whole number.
    ''' </summary>
    Private Sub DrawPolygon(ByVal g As System.Drawing.Graphics, ByVal oPolygon As clsPolygon)
        Dim oColor As Color
        If oPolygon.Color = Color.Empty Then
            If oPolygon.Layer.Color = Color.Empty Then
                oColor = Color.Black
            Else
                oColor = oPolygon.Layer.Color
            End If
        Else
            oColor = oPolygon.Color
        End If
        Dim nPenWidth As Single
        If oPolygon.LineWidth = 0 Then
            nPenWidth = oPolygon.Layer.LineWidth
        Else
            nPenWidth = oPolygon.LineWidth
        End If
        If oPolygon.ScaleWidth Then
            nPenWidth = nPenWidth * nXScaleFactor
        End If
        ' The array is sized to the point count and filled in the same order as the points
        ' collection.
        Dim PointArray(oPolygon.Points.Count - 1) As Point
        Dim i As Integer = 0
        For Each oPoint As clsPoint2D In oPolygon.Points
            Dim Pt As Point = New Point(oPoint.x * nXScaleFactor + nXoffset, _nPicHeight - (oPoint.y * nYScaleFactor + nYoffset))
            PointArray(i) = Pt
            i += 1
        Next
        ' Filled polygons ignore the pen width. The fill is a solid color unless a texture file
        ' path is set, in which case the image from that file tiles the shape.
        If oPolygon.Fill Then
            Dim oBrush As Brush
            If oPolygon.TextureFile = "" Then
                oBrush = New SolidBrush(oColor)
            Else
                Using oImage As Image = Image.FromFile(oPolygon.TextureFile)
                    oBrush = New TextureBrush(oImage)
                End Using
            End If
            g.FillPolygon(oBrush, PointArray)
            oBrush.Dispose()
        Else
            g.DrawPolygon(New Pen(oColor, nPenWidth), PointArray)
        End If
    End Sub
    ''' <summary>
    ''' GDI+ rectangles start at their top-left pixel, which in drawing units is the smallest x and
    ''' the largest y because y is flipped. For corners (1, 1) and (3, 3) at the default view with a
    ''' 400-pixel-high picture, this gives x 355, y 105 and a 110 by 110 pixel box.
    ''' </summary>
    Private Sub DrawRectangle(ByVal g As System.Drawing.Graphics, ByVal oRectangle As clsRectangle)
        Dim oColor As Color
        If oRectangle.Color = Color.Empty Then
            If oRectangle.Layer.Color = Color.Empty Then
                oColor = Color.Black
            Else
                oColor = oRectangle.Layer.Color
            End If
        Else
            oColor = oRectangle.Color
        End If
        Dim nPenWidth As Single
        If oRectangle.LineWidth = 0 Then
            nPenWidth = oRectangle.Layer.LineWidth
        Else
            nPenWidth = oRectangle.LineWidth
        End If
        If oRectangle.ScaleWidth Then
            nPenWidth = nPenWidth * nXScaleFactor
        End If
        Dim nXStart As Double = oRectangle.StartPoint.x
        If oRectangle.EndPoint.x < nXStart Then
            nXStart = oRectangle.EndPoint.x
        End If
        Dim nYStart As Double = oRectangle.StartPoint.y
        If oRectangle.EndPoint.y > nYStart Then
            nYStart = oRectangle.EndPoint.y
        End If
        Dim nWidth As Double = Math.Abs(oRectangle.EndPoint.x - oRectangle.StartPoint.x)
        Dim nHeight As Double = (Math.Abs(oRectangle.EndPoint.y - oRectangle.StartPoint.y))

        nXStart = nXStart * nXScaleFactor + nXoffset
        nYStart = _nPicHeight - (nYStart * nYScaleFactor + nYoffset)
        nWidth = nWidth * nXScaleFactor
        nHeight = nHeight * nYScaleFactor
        If oRectangle.Fill Then
            Dim oBrush As Brush
            If oRectangle.TextureFile = "" Then
                oBrush = New SolidBrush(oColor)
            Else
                Using oImage As Image = Image.FromFile(oRectangle.TextureFile)
                    oBrush = New TextureBrush(oImage)
                End Using
            End If
            g.FillRectangle(oBrush, _
                            Convert.ToInt32(nXStart), _
                            Convert.ToInt32(nYStart), _
                            Convert.ToInt32(nWidth), _
                            Convert.ToInt32(nHeight))
            oBrush.Dispose()
        Else
            g.DrawRectangle(New Pen(oColor, nPenWidth), _
                            Convert.ToInt32(nXStart), _
                            Convert.ToInt32(nYStart), _
                            Convert.ToInt32(nWidth), _
                            Convert.ToInt32(nHeight))
        End If
    End Sub
    ''' <summary>
    ''' Color comes from the element, or else its layer, with no black fallback here. The pen width
    ''' follows the same zero-means-layer and ScaleWidth rules as the other shapes.
    ''' </summary>
    Private Sub DrawLine(ByVal g As System.Drawing.Graphics, ByVal oLine As clsLine)
        Dim oColor As Color
        If oLine.Color = Color.Empty Then
            oColor = oLine.Layer.Color
        Else
            oColor = oLine.Color
        End If
        Dim nPenWidth As Single
        If oLine.LineWidth = 0 Then
            nPenWidth = oLine.Layer.LineWidth
        Else
            nPenWidth = oLine.LineWidth
        End If
        If oLine.ScaleWidth Then
            nPenWidth = nPenWidth * nXScaleFactor
        End If
        Dim x1, y1, x2, y2 As Double
        x1 = oLine.StartPoint.x
        y1 = oLine.StartPoint.y
        x2 = oLine.EndPoint.x
        y2 = oLine.EndPoint.y

        Dim oTip1 As New clsPoint2D 'Arrow tips points
        Dim oTip2 As New clsPoint2D
        Dim oTip3 As New clsPoint2D
        Dim nLength As Double
        Dim nAngle As Double
        ' The arrow length is kept in drawing units so that, once mapped, the arrow is |pen width|
        ' * LeaderScale pixels long at any zoom. For a 2-pixel pen, LeaderScale 5 and scale 55,
        ' that is 10/55 drawing units, or 10 pixels.
        Dim nArrowLength As Double = System.Math.Abs(nPenWidth) * oLine.LeaderScale / nXScaleFactor
        If oLine.LeaderStart Then
            nLength = Math.Sqrt((oLine.EndPoint.x - oLine.StartPoint.x) ^ 2 + (oLine.EndPoint.y - oLine.StartPoint.y) ^ 2)
            ' Asin only gives -90 to 90 degrees, so when the line points left the angle is
            ' mirrored into the other half. A positive angle a becomes pi - a, a negative one
            ' becomes -pi - a, and zero becomes pi. The result is the direction from the start
            ' point toward the end point.
            nAngle = Math.Asin((oLine.EndPoint.y - oLine.StartPoint.y) / nLength)
            If oLine.EndPoint.x - oLine.StartPoint.x < 0 Then
                If nAngle > 0 Then nAngle = nAngle + (Math.PI / 2 - nAngle) * 2
                If nAngle < 0 Then nAngle = nAngle - (Math.PI / 2 + nAngle) * 2
                If nAngle = 0 Then nAngle = Math.PI
            End If
            oTip1.x = oLine.StartPoint.x
            oTip1.y = oLine.StartPoint.y
            ' The two barbs sit 0.07 pi (12.6 degrees) either side of the line direction, one
            ' arrow length from the tip.
            oTip2.x = oLine.StartPoint.x + Math.Cos(nAngle + Math.PI * 0.07) * nArrowLength
            oTip2.y = oLine.StartPoint.y + Math.Sin(nAngle + Math.PI * 0.07) * nArrowLength
            oTip3.x = oLine.StartPoint.x + Math.Cos(nAngle - Math.PI * 0.07) * nArrowLength
            oTip3.y = oLine.StartPoint.y + Math.Sin(nAngle - Math.PI * 0.07) * nArrowLength
            ' The visible line now starts 0.9 of an arrow length inside the arrowhead, so it does
            ' not run through the arrow's point.
            x1 = oLine.StartPoint.x + Math.Cos(nAngle) * nArrowLength * 0.9
            y1 = oLine.StartPoint.y + Math.Sin(nAngle) * nArrowLength * 0.9

            ' The order tip, barb, barb forms the triangle. The tip objects are reused for the end
            ' arrow, but this arrow is already drawn by the time they are overwritten.
            Dim oTips As New ArrayList 'Array with arrow tips
            oTips.Add(oTip1)
            oTips.Add(oTip3)
            oTips.Add(oTip2)
            Dim oArrow As New clsPolygon
            oArrow.Fill = True
            oArrow.Color = oLine.Color
            oArrow.Points = oTips
            DrawPolygon(g, oArrow)

        End If
        If oLine.LeaderEnd Then
            nLength = Math.Sqrt((oLine.EndPoint.x - oLine.StartPoint.x) ^ 2 + (oLine.EndPoint.y - oLine.StartPoint.y) ^ 2)
            ' Same mirroring as for the start arrow, but measured from the end point back toward
            ' the start, so this arrow points outward at the end.
            nAngle = Math.Asin((oLine.StartPoint.y - oLine.EndPoint.y) / nLength)
            If oLine.StartPoint.x - oLine.EndPoint.x < 0 Then
                If nAngle > 0 Then nAngle = nAngle + (Math.PI / 2 - nAngle) * 2
                If nAngle < 0 Then nAngle = nAngle - (Math.PI / 2 + nAngle) * 2
                If nAngle = 0 Then nAngle = Math.PI
            End If
            oTip1.x = oLine.EndPoint.x
            oTip1.y = oLine.EndPoint.y
            oTip2.x = oLine.EndPoint.x + Math.Cos(nAngle + Math.PI * 0.07) * nArrowLength
            oTip2.y = oLine.EndPoint.y + Math.Sin(nAngle + Math.PI * 0.07) * nArrowLength
            oTip3.x = oLine.EndPoint.x + Math.Cos(nAngle - Math.PI * 0.07) * nArrowLength
            oTip3.y = oLine.EndPoint.y + Math.Sin(nAngle - Math.PI * 0.07) * nArrowLength
            x2 = oLine.EndPoint.x + Math.Cos(nAngle) * nArrowLength * 0.9
            y2 = oLine.EndPoint.y + Math.Sin(nAngle) * nArrowLength * 0.9
            Dim oTips As New ArrayList 'Array with arrow tips
            oTips.Add(oTip1)
            oTips.Add(oTip3)
            oTips.Add(oTip2)
            Dim oArrow As New clsPolygon
            oArrow.Fill = True
            oArrow.Color = oLine.Color
            oArrow.Points = oTips
            DrawPolygon(g, oArrow)
        End If
        ' DrawDisplayLine takes an Integer width, so a fractional pen width is rounded here. All
        ' pixel offsets are zero because the ends were already moved in drawing units.
        DrawDisplayLine(g, x1, 0, y1, 0, x2, 0, y2, 0, oColor, nPenWidth, oLine.LineType)
    End Sub
    ''' <summary>
    ''' Color falls back only to the layer color. The mapped insertion point goes to the drawing
    ''' overload together with the element's font, size, rotation and string format.
    ''' </summary>
    Private Sub DrawText(ByVal g As System.Drawing.Graphics, ByVal oText As clsText)
        Dim oColor As Color
        If oText.Color = Color.Empty Then
            oColor = oText.Layer.Color
        Else
            oColor = oText.Color
        End If
        Dim ViewPoint As Double() = GetViewPoint(oText.InsertionPoint)
        DrawText(g, oText.Text, oText.FontName, oText.FontSize, ViewPoint(0), ViewPoint(1), oColor, oText.RotationAngle, oText.StringFormat)
    End Sub
    ''' <summary>
    ''' Maps a drawing point to pixels: x is scaled and shifted; y is scaled, shifted and subtracted
    ''' from the picture height so that drawing y grows upward on screen.
    ''' </summary>
    Private Function GetViewPoint(ByVal oPoint As clsPoint2D) As Double()
        Return New Double() {oPoint.x * nXScaleFactor + nXoffset, _nPicHeight - (oPoint.y * nYScaleFactor + nYoffset)}
    End Function
    ''' <summary>
    ''' Integer overload used by the linear dimension, whose text point is already rounded to whole
    ''' drawing units.
    ''' </summary>
    Private Function GetViewPoint(ByVal x As Integer, ByVal y As Integer) As Double()
        Return New Double() {x * nXScaleFactor + nXoffset, _nPicHeight - (y * nYScaleFactor + nYoffset)}
    End Function
    ''' <summary>
    ''' Draws a line between two drawing points, each nudged after mapping by a pixel offset, so
    ''' dimension ticks and overshoots keep a constant screen size at any zoom. Dash patterns are
    ''' laid out in pixels after mapping, so LineTypeScale is a pixel length. Continuous, Center and
    ''' Hidden types are drawn; any other type draws nothing.
    ''' </summary>
    Private Sub DrawDisplayLine(ByVal g As System.Drawing.Graphics, _
                                ByVal x1 As Double, ByVal x1PixelOffset As Double, ByVal y1 As Double, ByVal y1PixelOffset As Double, _
                                ByVal x2 As Double, ByVal x2PixelOffset As Double, ByVal y2 As Double, ByVal y2PixelOffset As Double, _
                                ByVal oColor As Color, ByVal nLineWidth As Integer, ByVal oLineType As clsLineType)
        ' The comparison is in drawing units, before mapping, together with the pixel offsets. A
        ' zero-length line draws nothing.
        If x1 = x2 And y1 = y2 And x1PixelOffset = x2PixelOffset And y1PixelOffset = y2PixelOffset Then Exit Sub
        x1 = x1 * nXScaleFactor + nXoffset + x1PixelOffset
        ' The y pixel offset is added after flipping, so a positive offset moves the point down on
        ' screen.
        y1 = _nPicHeight - (y1 * nYScaleFactor + nYoffset) + y1PixelOffset
        x2 = x2 * nXScaleFactor + nXoffset + x2PixelOffset
        y2 = _nPicHeight - (y2 * nYScaleFactor + nYoffset) + y2PixelOffset
        Dim oPen As Pen = New Pen(oColor, nLineWidth)
        If oLineType.LineType = clsLineType.LineTypes.Continuous Then
            g.DrawLine(oPen, Convert.ToInt32(x1), Convert.ToInt32(y1), Convert.ToInt32(x2), Convert.ToInt32(y2))
        ElseIf oLineType.LineType = clsLineType.LineTypes.Center Then
            Dim nLineTypeScale As Integer = oLineType.LineTypeScale
            Dim nLineLength As Double = Me.Lenght(x1, y1, x2, y2)
            ' The Integer conversion rounds, and the added one keeps at least one segment. A
            ' 200-pixel line at scale 50 gives 5 segments of 40 pixels.
            Dim nLongSegmentsCount As Integer = nLineLength / nLineTypeScale + 1
            Dim nLongSegmentLength As Double = nLineLength / nLongSegmentsCount

            'Unit vector for calcs
            Dim oVector As New clsVector2D(x2 - x1, y2 - y1, True)

            Dim nXStart As Double = 0
            Dim nYStart As Double = 0
            Dim nXEnd As Double = 0
            Dim nYEnd As Double = 0

            ' With one segment the whole line is a single solid dash. Otherwise the first dash
            ' covers 85 percent of the first segment, for example 0 to 34 pixels of a 40-pixel
            ' segment.
            If nLongSegmentsCount = 1 Then
                nXEnd = x1 + oVector.i * nLongSegmentLength
                nYEnd = y1 + oVector.j * nLongSegmentLength
            Else
                nXEnd = x1 + oVector.i * (nLongSegmentLength * 0.85)
                nYEnd = y1 + oVector.j * (nLongSegmentLength * 0.85)
            End If
            g.DrawLine(oPen, _
                        Convert.ToInt32(x1), Convert.ToInt32(y1), _
                        Convert.ToInt32(nXEnd), Convert.ToInt32(nYEnd))

            ' Each inner segment i gets a dot 4 percent of a segment long, centered on its start
            ' (i*40 plus or minus 0.8 pixels in the example). It also gets a long dash from 15 to
            ' 85 percent of the segment (i*40 + 6 to i*40 + 34).
            If nLongSegmentsCount > 2 Then
                For i As Integer = 1 To nLongSegmentsCount - 2
                    nXStart = x1 + oVector.i * (i * nLongSegmentLength - nLongSegmentLength * 0.02)
                    nYStart = y1 + oVector.j * (i * nLongSegmentLength - nLongSegmentLength * 0.02)
                    nXEnd = x1 + oVector.i * (i * nLongSegmentLength + nLongSegmentLength * 0.02)
                    nYEnd = y1 + oVector.j * (i * nLongSegmentLength + nLongSegmentLength * 0.02)
                    g.DrawLine(oPen, _
                                Convert.ToInt32(nXStart), Convert.ToInt32(nYStart), _
                                Convert.ToInt32(nXEnd), Convert.ToInt32(nYEnd))

                    nXStart = x1 + oVector.i * (i * nLongSegmentLength + nLongSegmentLength * 0.15)
                    nYStart = y1 + oVector.j * (i * nLongSegmentLength + nLongSegmentLength * 0.15)
                    nXEnd = x1 + oVector.i * (i * nLongSegmentLength + nLongSegmentLength * 0.85)
                    nYEnd = y1 + oVector.j * (i * nLongSegmentLength + nLongSegmentLength * 0.85)
                    g.DrawLine(oPen, _
                                Convert.ToInt32(nXStart), Convert.ToInt32(nYStart), _
                                Convert.ToInt32(nXEnd), Convert.ToInt32(nYEnd))
                Next
            End If
            ' The last segment is laid out backwards from x2 so the pattern ends exactly on the
            ' end point. It gets a dash over its final 85 percent and a dot at its start, 40
            ' pixels before x2 in the example.
            If nLongSegmentsCount > 1 Then
                nXStart = x2 - oVector.i * (nLongSegmentLength * 0.85)
                nYStart = y2 - oVector.j * (nLongSegmentLength * 0.85)
                nXEnd = x2
                nYEnd = y2
                g.DrawLine(oPen, _
                            Convert.ToInt32(nXStart), Convert.ToInt32(nYStart), _
                            Convert.ToInt32(nXEnd), Convert.ToInt32(nYEnd))
                nXStart = x2 - oVector.i * nLongSegmentLength * 1.02
                nYStart = y2 - oVector.j * nLongSegmentLength * 1.02
                nXEnd = x2 - oVector.i * nLongSegmentLength * 0.98
                nYEnd = y2 - oVector.j * nLongSegmentLength * 0.98
                g.DrawLine(oPen, _
                            Convert.ToInt32(nXStart), Convert.ToInt32(nYStart), _
                            Convert.ToInt32(nXEnd), Convert.ToInt32(nYEnd))
            End If
        ElseIf oLineType.LineType = clsLineType.LineTypes.Hidden Then
            Dim nLineTypeScale As Integer = oLineType.LineTypeScale
            Dim nLineLength As Double = Me.Lenght(x1, y1, x2, y2)
            ' Same segment count as Center. Each segment is drawn for its first half and left
            ' blank for the second, so a 200-pixel line at scale 50 gives dashes at 0-20, 40-60,
            ' 80-100, 120-140 and 160-180.
            Dim nLongSegmentsCount As Integer = nLineLength / nLineTypeScale + 1
            Dim nLongSegmentLength As Double = nLineLength / nLongSegmentsCount

            'Unit vector for calcs
            Dim oVector As New clsVector2D(x2 - x1, y2 - y1, True)

            Dim nXStart As Double = 0
            Dim nYStart As Double = 0
            Dim nXEnd As Double = 0
            Dim nYEnd As Double = 0

            For i As Integer = 0 To nLongSegmentsCount - 1
                nXStart = x1 + oVector.i * (i * nLongSegmentLength)
                nYStart = y1 + oVector.j * (i * nLongSegmentLength)
                nXEnd = x1 + oVector.i * (i * nLongSegmentLength + nLongSegmentLength * 0.5)
                nYEnd = y1 + oVector.j * (i * nLongSegmentLength + nLongSegmentLength * 0.5)
                g.DrawLine(oPen, _
                            Convert.ToInt32(nXStart), Convert.ToInt32(nYStart), _
                            Convert.ToInt32(nXEnd), Convert.ToInt32(nYEnd))
            Next
        End If
        oPen.Dispose()
    End Sub
    ''' <summary>
    ''' Euclidean distance between two points; the dash layouts call it with pixel coordinates.
    ''' </summary>
    Private Function Lenght(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        Dim x As Double = x2 - x1
        Dim y As Double = y2 - y1
        Return Math.Sqrt(x * x + y * y)
    End Function
    ''' <summary>
    ''' Draws two extension lines, the dimension line, a slanted tick at each end and the value
    ''' text. Coordinates are held as Integer here, so each point and the midpoint are rounded to
    ''' whole drawing units before anything is placed. For the AddItems points (-4, 0) and (4, 5),
    ''' the midpoint y of 2.5 rounds to 2.
    ''' </summary>
    Private Sub DrawLinearDimension(ByVal g As System.Drawing.Graphics, ByVal oLinearDimension As clsLinearDimension)
        'Transfer initial points into integer variables
        Dim nStartX As Integer = oLinearDimension.StartPoint.x
        Dim nStartY As Integer = oLinearDimension.StartPoint.y
        Dim nEndX As Integer = oLinearDimension.EndPoint.x
        Dim nEndY As Integer = oLinearDimension.EndPoint.y
        'Determine medium point (halfway between two given points)
        Dim nMedX As Integer = (nStartX + nEndX) / 2
        Dim nMedY As Integer = (nStartY + nEndY) / 2
        'Declaration of all the variables that will be used while drawing the dimension
        Dim nX1, nY1, nX2, nY2 As Double
        Dim nRotationAngle As Integer
        Select Case oLinearDimension.DimensionDirection
            Case clsLinearDimension.DimensionDirections.Horizontal 'Horizontal dimension
                'Determine end points of main dimension line.
                nX1 = nStartX
                ' TextOffset is in drawing units: in the AddItems horizontal dimension, offset -4
                ' puts the line at y = 2 - 4 = -2, below both points.
                nY1 = nMedY + oLinearDimension.TextOffset
                nX2 = nEndX
                nY2 = nY1
                'Text rotation angle
                nRotationAngle = 0
                ' Overshoot and tick size are in pixels. The sign of TextOffset carries the
                ' extension-line overshoot past the dimension line, on the side away from the
                ' measured points.
                Dim nDimensionLineOffset As Double = Math.Sign(oLinearDimension.TextOffset) * oLinearDimension.DimensionLineExtension
                DrawDisplayLine(g, nStartX, 0, nStartY, 0, nX1, 0, nY1, -nDimensionLineOffset, oLinearDimension.LineColor, oLinearDimension.LineWidth, New clsLineType())
                DrawDisplayLine(g, nEndX, 0, nEndY, 0, nX2, 0, nY2, -nDimensionLineOffset, oLinearDimension.LineColor, oLinearDimension.LineWidth, New clsLineType())
                ' The dimension line is lengthened by DimensionLineExtension pixels, leftward at
                ' x1 and rightward at x2.
                DrawDisplayLine(g, nX1, -oLinearDimension.DimensionLineExtension, nY1, 0, nX2, oLinearDimension.DimensionLineExtension, nY2, 0, oLinearDimension.LineColor, oLinearDimension.LineWidth, New clsLineType())
                ' Each tick runs from (+o, -o) to (-o, +o) pixels around its end of the line, a
                ' short slash whose direction follows the sign of TextOffset.
                DrawDisplayLine(g, nX1, nDimensionLineOffset, nY1, -nDimensionLineOffset, nX1, -nDimensionLineOffset, nY1, nDimensionLineOffset, oLinearDimension.LineColor, oLinearDimension.LineWidth, New clsLineType())
                DrawDisplayLine(g, nX2, nDimensionLineOffset, nY2, -nDimensionLineOffset, nX2, -nDimensionLineOffset, nY2, nDimensionLineOffset, oLinearDimension.LineColor, oLinearDimension.LineWidth, New clsLineType())
            Case Else ' Vertical dimension
                'Determine end points of main dimension line.
                nX1 = nMedX - oLinearDimension.TextOffset
                nY1 = nStartY
                nX2 = nX1
                nY2 = nEndY
                'Text rotation angle
                nRotationAngle = -90
                Dim nDimensionLineOffset As Double = Math.Sign(oLinearDimension.TextOffset) * oLinearDimension.DimensionLineExtension
                Dim nArrowLineOffset As Double = oLinearDimension.DimensionLineExtension
                ' The main line's overshoot is flipped when the start is above the end, so that
                ' for distinct y values both ends extend outward.
                If nStartY > nEndY Then
                    nArrowLineOffset = -nArrowLineOffset
                End If
                ' Here the overshoot is a horizontal pixel offset, so the extension lines pass the
                ' dimension line by DimensionLineExtension pixels on the far side.
                DrawDisplayLine(g, nStartX, 0, nStartY, 0, nX1, -nDimensionLineOffset, nY1, 0, oLinearDimension.LineColor, oLinearDimension.LineWidth, New clsLineType())
                DrawDisplayLine(g, nEndX, 0, nEndY, 0, nX2, -nDimensionLineOffset, nY2, 0, oLinearDimension.LineColor, oLinearDimension.LineWidth, New clsLineType())
                DrawDisplayLine(g, nX1, 0, nY1, nArrowLineOffset, nX2, 0, nY2, -nArrowLineOffset, oLinearDimension.LineColor, oLinearDimension.LineWidth, New clsLineType())
                DrawDisplayLine(g, nX1, nDimensionLineOffset, nY1, -nDimensionLineOffset, nX1, -nDimensionLineOffset, nY1, nDimensionLineOffset, oLinearDimension.LineColor, oLinearDimension.LineWidth, New clsLineType())
                DrawDisplayLine(g, nX2, -nDimensionLineOffset, nY2, nDimensionLineOffset, nX2, nDimensionLineOffset, nY2, -nDimensionLineOffset, oLinearDimension.LineColor, oLinearDimension.LineWidth, New clsLineType())
        End Select
        'Get view coordinates for text insertion point
        Dim nTxtX As Integer = (nX2 + nX1) / 2
        Dim nTxtY As Integer = (nY2 + nY1) / 2
        Dim TxtPoint As Double() = GetViewPoint(nTxtX, nTxtY)

        'Set oDimensionText paragraph alignment
        Dim oDimensionText As New StringFormat()
        ' Centered along the line with the text's bottom on the anchor. The value therefore sits
        ' above a horizontal line and to the left of a line whose text is rotated by -90 degrees.
        oDimensionText.Alignment = StringAlignment.Center
        oDimensionText.LineAlignment = StringAlignment.Far
        ' The 0 format prints the value rounded to a whole number with no decimals.
        DrawText(g, String.Format("{0:0}", oLinearDimension.DimensionValue), oLinearDimension.FontName, oLinearDimension.TextHeight, TxtPoint(0), TxtPoint(1), oLinearDimension.TextColor, nRotationAngle, oDimensionText)
        oDimensionText.Dispose()


    End Sub
    ''' <summary>
    ''' Draws a dimension parallel to the segment between the two points, offset sideways by
    ''' TextOffset drawing units. The lines are gray and 1 pixel wide, and the text is the segment
    ''' length in 8-point black.
    ''' </summary>
    Private Sub DrawAlignedDimension(ByVal g As System.Drawing.Graphics, ByVal oAlignedDimension As clsAlignedDimension)
        'Transfer coordinates of start and end points into variables
        Dim nStartX As Double = oAlignedDimension.StartPoint.x
        Dim nStartY As Double = oAlignedDimension.StartPoint.y
        Dim nEndX As Double = oAlignedDimension.EndPoint.x
        Dim nEndY As Double = oAlignedDimension.EndPoint.y

        'Determine medium point (halfway between two given points)
        Dim nMedX As Integer = (nStartX + nEndX) / 2
        Dim nMedY As Integer = (nStartY + nEndY) / 2
        Dim oVector As New clsVector2D(nEndX - nStartX, nEndY - nStartY, False)

        'Length of the dimension line (between given points)
        Dim nDimensionLineLength As Double = oVector.Length()

        'Determine rotation angle of paragraph (angle between OX plane and direction of dimension line)
        oVector.Normalize()

        ' Atan2 gives the full -180 to 180 degrees. The sign is flipped because screen y points down, so a
        ' counterclockwise drawing angle becomes a negative screen rotation.
        Dim nRotationAngle As Double = System.Math.Atan2(oVector.j, oVector.i)
        ' For an end point straight above the start, Atan2 gives 90 degrees and the text is
        ' rotated -90, reading bottom to top.
        nRotationAngle = -nRotationAngle * (180 / Math.PI)

        'Unit vector perpendicular to the dimension line
        Dim nHead As New clsVector2D(-oVector.j, oVector.i, False)

        'Determine end points of main dimension line.
        Dim nX1 As Double = nStartX + oAlignedDimension.TextOffset * nHead.i
        ' The offset follows the counterclockwise normal. For start (0, 0) and end (4, 0) the
        ' normal is (0, 1), so TextOffset 2 draws the dimension line from (0, 2) to (4, 2).
        Dim nY1 As Double = nStartY + oAlignedDimension.TextOffset * nHead.j
        Dim nX2 As Double = nEndX + oAlignedDimension.TextOffset * nHead.i
        Dim nY2 As Double = nEndY + oAlignedDimension.TextOffset * nHead.j

        ' Two extension lines from the points to the offset line, then the dimension line itself,
        ' all with zero pixel offsets and no ticks.
        DrawDisplayLine(g, nStartX, 0, nStartY, 0, nX1, 0, nY1, 0, Color.Gray, 1, New clsLineType())
        DrawDisplayLine(g, nEndX, 0, nEndY, 0, nX2, 0, nY2, 0, Color.Gray, 1, New clsLineType())
        DrawDisplayLine(g, nX1, 0, nY1, 0, nX2, 0, nY2, 0, Color.Gray, 1, New clsLineType())


        'Get view coordinates for text insertion point
        Dim nTxtX As Double = (nX2 + nX1) / 2
        Dim nTxtY As Double = (nY2 + nY1) / 2
        Dim TxtPoint As Double() = GetViewPoint(New clsPoint2D(nTxtX, nTxtY))

        'Set oDimensionText paragraph alignment
        Dim oDimensionText As New StringFormat()
        oDimensionText.Alignment = StringAlignment.Center
        oDimensionText.LineAlignment = StringAlignment.Far
        ' The Double length is converted to the String parameter with default formatting, so it
        ' keeps its decimals, unlike the rounded linear dimension text. The rotation angle is
        ' rounded to a whole degree by the Integer parameter.
        DrawText(g, nDimensionLineLength, oAlignedDimension.FontName, 8, TxtPoint(0), TxtPoint(1), Color.Black, nRotationAngle, oDimensionText)
        oDimensionText.Dispose()

    End Sub
    ''' <summary>
    ''' Rotation is applied first and the translation is appended after it, so the text turns about
    ''' its own anchor and is then moved to pixel (x, y); drawing at 0, 0 puts the anchor there. The
    ''' Integer parameters round position, size and angle. ResetTransform at the end clears every
    ''' transform on g, including any the caller set before.
    ''' </summary>
    Private Sub DrawText(ByVal g As System.Drawing.Graphics, ByVal szText As String, ByVal szFontName As String, ByVal nFontSize As Integer, ByVal x As Integer, ByVal y As Integer, ByVal oColor As Color, ByVal nRotationAngle As Integer, ByVal oStringFormat As StringFormat)
        g.RotateTransform(nRotationAngle, Drawing2D.MatrixOrder.Append)
        g.TranslateTransform(x, y, Drawing2D.MatrixOrder.Append)
        Dim oFont As New Font(szFontName, nFontSize, System.Drawing.FontStyle.Regular)
        Dim oBrush As New SolidBrush(oColor)
        g.DrawString(szText, oFont, oBrush, 0, 0, oStringFormat)
        oFont.Dispose()
        oBrush.Dispose()
        g.ResetTransform()
    End Sub
    ''' <summary>
    ''' Same bounding-box mapping as DrawArc. Filled ellipses use a solid brush in the resolved
    ''' color. Outlines read Width rather than LineWidth, fall back to the layer width at zero and
    ''' do not scale with zoom.
    ''' </summary>
    Private Sub DrawEllipse(ByVal g As Graphics, ByVal oEllipse As clsEllipse)
        Dim ViewCenterPoint As Double() = GetViewPoint(oEllipse.CenterPoint)
        Dim nAxe1 As Integer = oEllipse.HorizontalRadius * nXScaleFactor * 2
        Dim nAxe2 As Integer = oEllipse.VerticalRadius * nYScaleFactor * 2
        Dim x As Integer = ViewCenterPoint(0) - oEllipse.HorizontalRadius * nXScaleFactor
        Dim y As Integer = ViewCenterPoint(1) - oEllipse.VerticalRadius * nYScaleFactor
        Dim EipseFrame As Rectangle = New Rectangle(x, y, nAxe1, nAxe2)
        Dim oColor As Color
        If oEllipse.Color = Color.Empty Then
            If oEllipse.Layer.Color = Color.Empty Then
                oColor = Color.Black
            Else
                oColor = oEllipse.Layer.Color
            End If
        Else
            oColor = oEllipse.Color
        End If
        If oEllipse.Fill Then
            g.FillEllipse(New SolidBrush(oColor), EipseFrame)
        Else
            Dim nPenWidth As Integer
            If oEllipse.Width = 0 Then
                nPenWidth = oEllipse.Layer.LineWidth
            Else
                nPenWidth = oEllipse.Width
            End If
            Dim oPen As New Pen(oColor, nPenWidth)
            g.DrawEllipse(oPen, EipseFrame)
        End If
    End Sub
    ''' <summary>
    ''' Paints once when the control loads.
    ''' </summary>
    Private Sub View2D_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pic.Refresh()

    End Sub
    ''' <summary>
    ''' Public way for callers to repaint after changing elements or the view.
    ''' </summary>
    Sub Redraw()
        pic.Refresh()
    End Sub


    ''' <summary>
    ''' Focus is taken on click and on mouse enter because Windows Forms sends wheel events to the
    ''' focused control; without focus, pic_MouseWheel would not fire.
    ''' </summary>
    Private Sub pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic.Click
        pic.Focus()
    End Sub

    ''' <summary>
    ''' Each wheel notch (Delta 120) multiplies the scale by 0.94 when rolled forward and by 1.06
    ''' when rolled back. The offsets are unchanged, so zooming happens about the screen position of
    ''' the drawing origin.
    ''' </summary>
    Private Sub pic_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pic.MouseWheel
        If _bMouseActionsEnabled Then
            nXScaleFactor = nXScaleFactor * (1 - e.Delta / 2000)
            nYScaleFactor = nYScaleFactor * (1 - e.Delta / 2000)
            pic.Refresh()
        End If
    End Sub

    Private Sub pic_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic.MouseEnter
        pic.Focus()
    End Sub
    ''' <summary>
    ''' Fits the view to the current picture box size.
    ''' </summary>
    Public Sub ZoomAll()
        ZoomAll(pic.Width, pic.Height)
    End Sub
    ''' <summary>
    ''' Fits every element that reports IsZoomedExtents into an nWidth by nHeight pixel area,
    ''' keeping equal x and y scales with a 10 percent margin, then centers the extents. The element
    ''' members are late-bound, so each element in the collection must provide IsZoomedExtents, and
    ''' each one that reports it must also provide the four extent getters. This method does not
    ''' repaint.
    ''' </summary>
    Public Sub ZoomAll(ByVal nWidth As Integer, ByVal nHeight As Integer)
        'Looks through all the elements, finds maximum and minimum coordinates
        Dim nMaxX As Double = -10000000 'X-Coordinate for the right bound of ALL the objects
        Dim nMaxY As Double = -10000000 'Y-Coordinate for the top bound of ALL the objects
        Dim nMinX As Double = 10000000 'X-Coordinate for the left bound of ALL the objects
        Dim nMinY As Double = 10000000 'Y-Coordinate for the bottom bound of ALL the objects
        For Each oObject As Object In _colElements
            If oObject.IsZoomedExtents Then
                Dim nValue As Double
                nValue = oObject.GetMaxX
                If nValue > nMaxX Then nMaxX = nValue
                nValue = oObject.GetMaxY
                If nValue > nMaxY Then nMaxY = nValue
                nValue = oObject.GetMinX
                If nValue < nMinX Then nMinX = nValue
                nValue = oObject.GetMinY
                If nValue < nMinY Then nMinY = nValue
            End If
        Next
        If nMaxX < nMinX Or nMaxY < nMinY Then Exit Sub
        'Make the whole graphics visible by scaling and displacement
        Dim nScaleX As Double = nWidth / (nMaxX - nMinX)
        Dim nScaleY As Double = nHeight / (nMaxY - nMinY)

        If nScaleX < nScaleY Then
            nXScaleFactor = nScaleX / 1.1
            nYScaleFactor = nScaleX / 1.1
        Else
            nXScaleFactor = nScaleY / 1.1
            nYScaleFactor = nScaleY / 1.1
        End If
        ' Puts the extents' center at the area's center. In the example, nXoffset = 300 and
        ' nYoffset = 200 - 68.18 * 2.5 = 29.55, so y 2.5 maps to 400 - (170.45 + 29.55) = 200.
        nXoffset = -nXScaleFactor * (nMaxX + nMinX) / 2 + nWidth / 2
        nYoffset = -nYScaleFactor * (nMaxY + nMinY) / 2 + nHeight / 2

    End Sub

    ''' <summary>
    ''' ZoomAll does not repaint, so the refresh follows it.
    ''' </summary>
    Private Sub btnZoomAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomAll.Click
        ZoomAll()
        pic.Refresh()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        ' Adds a 2 by 2 unit rectangle from (1, 1) to (3, 3) and shows it.
        AddRectangle(New clsPoint2D(1, 1), New clsPoint2D(3, 3))
        pic.Refresh()
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    ''' <summary>
    ''' Keeps the stored size current, so the y flip and the gradient follow the picture box.
    ''' </summary>
    Private Sub pic_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic.Resize
        Me._nPicWidth = pic.Width
        Me._nPicHeight = pic.Height
    End Sub

    ''' <summary>
    ''' Creates the designer-built controls, including pic and ToolStrip1, which the rest of the
    ''' class uses.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
