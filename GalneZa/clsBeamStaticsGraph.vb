' Draws a beam result diagram with GDI+. For one quantity picked by nDof, it shows the spread of
' all load combinations as a shaded envelope, can add one combination as a curve, and labels the
' extreme minimum and maximum. CreateBeamStaticsGraph runs the steps in order, and each step
' leaves fields that the next one reads. SetMinMaxValues finds the raw extremes.
' SetMinMaxScaleDisplayValues turns them into a rounded axis range that is symmetric about zero.
' SetScaleFactors turns that range into pixels per unit, and GetDisplayPoint then uses the pixels
' per unit for every plotted point.
Imports ZenneVan
Imports JalmeTra
Imports System.Drawing
Public Class clsBeamStaticsGraph
    ''' <summary>
    ''' These start at opposite sentinels; SetMinMaxValues resets them and then narrows them for
    ''' the beam and quantity being drawn.
    ''' </summary>
    Private _nMinValue As Double = 100000000000
    Private _nMaxValue As Double = -100000000000
    ''' <summary>
    ''' Beam positions (x, in the same units as ForcePoints.Position) where the extremes were found,
    ''' so the min and max labels can point at them.
    ''' </summary>
    Private _nMinValuePosition As Double = 0
    Private _nMaxValuePosition As Double = 0
    ''' <summary>
    ''' Axis limits after rounding. SetMinMaxScaleDisplayValues always sets these to -L and +L, so
    ''' value zero sits at mid-height of the plot area.
    ''' </summary>
    Private _nMinDisplayValue As Double = 100000000000
    Private _nMaxDisplayValue As Double = -100000000000
    ''' <summary>
    ''' One tenth of the display range: the value step between the eleven horizontal grid lines
    ''' drawn by DrawAxis.
    ''' </summary>
    Private _nScaleIncrement As Double = 0
    Private _nDecimalsInValue As Integer = 0
    ''' <summary>
    ''' Pixel margins around the plot area. A 435x243 picture leaves a 400x200 area starting at
    ''' (25,18).
    ''' </summary>
    Private Const nDrawAreaLeftMargin As Integer = 25
    Private Const nDrawAreaRightMargin As Integer = 10
    Private Const nDrawAreaTopMargin As Integer = 18
    Private Const nDrawAreaBottomMargin As Integer = 25
    ''' <summary>
    ''' Pixels per metre along the beam and pixels per unit of the displayed quantity. Both are set
    ''' by SetScaleFactors and read by GetDisplayPoint and DrawAxis.
    ''' </summary>
    Private _nXScale As Double = 0
    Private _nYScale As Double = 0
    Private _bShowMinValue As Boolean = True
    Private _bShowMaxValue As Boolean = True
    ''' <summary>
    ''' Multiplier from raw result values to display units. DrawAxis reads it through
    ''' UnitScaleFactor when it writes the tick labels.
    ''' </summary>
    Private _bUnitScaleFactor As Double = 1
    Private _dBeamLenght As Double = 1

    Public Property ShowMinValue() As Boolean
        Get
            Return _bShowMinValue
        End Get
        Set(ByVal value As Boolean)
            _bShowMinValue = value
        End Set
    End Property

    Public Property ShowMaxValue() As Boolean
        Get
            Return _bShowMaxValue
        End Get
        Set(ByVal value As Boolean)
            _bShowMaxValue = value
        End Set
    End Property
    Public Property UnitScaleFactor() As Double
        Get
            Return _bUnitScaleFactor
        End Get
        Set(ByVal value As Double)
            _bUnitScaleFactor = value
        End Set
    End Property
    Public Property BeamLenght() As Double
        Get
            Return _dBeamLenght
        End Get
        Set(ByVal value As Double)
            _dBeamLenght = value
        End Set
    End Property
    ''' <summary>
    ''' The call order matters. Extremes feed the display range, the range feeds the scale factors,
    ''' and the scale factors feed all drawing. The axis is drawn before the data, so the grid stays
    ''' underneath the envelope. oBeam.Results must hold at least one combination.
    ''' </summary>
    Public Sub CreateBeamStaticsGraph(ByVal g As Graphics, ByVal nPicWidth As Integer, ByVal nPicHeight As Integer, ByVal oBeam As clsBeam, ByVal nDof As Integer, _
        ByVal sUnitName As String, ByVal nUnitFactor As Double,
        ByVal bFlipYvalues As Boolean, ByVal nHighlightCombinationIndex As Integer)
        UnitScaleFactor = nUnitFactor
        SetMinMaxValues(oBeam, nDof)
        BeamLenght = oBeam.Length
        SetMinMaxScaleDisplayValues(nUnitFactor)
        SetScaleFactors(nPicWidth, nPicHeight, oBeam.Length)
        DrawAxis(g, nPicWidth, nPicHeight, oBeam, sUnitName, bFlipYvalues)
        PlotResponses(g, oBeam, nDof, nUnitFactor, nPicWidth, nPicHeight, bFlipYvalues)
        ' A negative index means no combination is highlighted. Any other value must be a valid
        ' index into oBeam.Results.
        If nHighlightCombinationIndex > -1 Then
            PlotHighlightedCurve(g, oBeam, nDof, nUnitFactor, nPicWidth, nPicHeight, bFlipYvalues, nHighlightCombinationIndex)
        End If

        ' Drawn last so the min and max labels lie on top of the envelope and the highlighted
        ' curve.
        DrawMinimumAndMaximumValues(g, nPicWidth, nPicHeight, sUnitName, nUnitFactor, bFlipYvalues)
    End Sub
    Private Sub DrawMinimumAndMaximumValues(ByVal g As Graphics, ByVal nPicWidth As Integer, ByVal nPicHeight As Integer, ByVal sUnitName As String, _
        ByVal nUnitFactor As Double, bFlipYvalues As Boolean)
        If _bShowMinValue = True Then DrawValueLabel(g, "min", _nMinValuePosition, _nMinValue, nPicWidth, nPicHeight, sUnitName, nUnitFactor, bFlipYvalues)
        If _bShowMaxValue = True Then DrawValueLabel(g, "max", _nMaxValuePosition, _nMaxValue, nPicWidth, nPicHeight, sUnitName, nUnitFactor, bFlipYvalues)
    End Sub


    ''' <summary>
    ''' Draws a short leader line from the data point, then a text label "min: 12.3 kN" or similar
    ''' at its end. The value shown is multiplied by nUnitFactor and has one decimal.
    ''' </summary>
    Private Sub DrawValueLabel(ByVal g As Graphics, ByVal sText As String, ByVal nXposition As Double, ByVal nYvalue As Double, ByVal nPicWidth As Integer, ByVal nPicHeight As Integer, ByVal sUnitName As String, ByVal nUnitFactor As Double, _
       ByVal bFlipYvalues As Boolean)
        Dim oMinPosition As clsPoint2D
        Dim oMinPlotPosition As Point
        oMinPosition = New clsPoint2D(nXposition, nYvalue)
        oMinPlotPosition = GetDisplayPoint(oMinPosition, nPicWidth, nPicHeight, bFlipYvalues)
        Dim nMiddleHorPos As Integer = nDrawAreaLeftMargin + (nPicWidth - nDrawAreaLeftMargin - nDrawAreaRightMargin) / 2
        Dim nMiddleVerPos As Integer = nDrawAreaTopMargin + (nPicHeight - nDrawAreaTopMargin - nDrawAreaBottomMargin) / 2
        Dim nOffsetX As Integer
        ' The label leans toward the centre of the plot. A point in the right half gets its text
        ' to the left, so the text stays inside the picture.
        If oMinPlotPosition.X >= nMiddleHorPos Then nOffsetX = -1 Else nOffsetX = 1
        Dim nOffsetY As Integer
        ' Max labels go up and min labels go down in pixel space. The direction is reversed when
        ' the y values are flipped, so each label still points away from the curve.
        If sText.ToLower.Contains("max") Then nOffsetY = -1 Else nOffsetY = 1
        If bFlipYvalues = True Then nOffsetY = -nOffsetY
        ' The leader is 10 pixels long in both directions, reusing the value of the right margin
        ' constant.
        Dim nYPos As Integer = oMinPlotPosition.Y + nOffsetY * nDrawAreaRightMargin
        ' Pushes labels that would run into the top margin down by 15 pixels. Labels that would
        ' come within 35 pixels of the bottom margin are pushed up by 15 pixels.
        If nYPos < nDrawAreaTopMargin + 5 Then nYPos = nYPos + 15
        If nYPos > nPicHeight - nDrawAreaBottomMargin - 35 Then nYPos = nYPos - 15
        Dim oTextEndPoint As New Point(oMinPlotPosition.X + nOffsetX * nDrawAreaRightMargin, nYPos)
        Dim oPen As New Pen(Color.Black)
        g.DrawLine(oPen, oMinPlotPosition.X, oMinPlotPosition.Y, oTextEndPoint.X, oTextEndPoint.Y)
        ' Set format of string. 
        Dim oDrawFormat = New StringFormat()
        ' Text going right is anchored at its start, and text going left is anchored at its end.
        ' Either way it begins 2 pixels beyond the leader line.
        If nOffsetX > 0 Then
            oDrawFormat.Alignment = StringAlignment.Near
        Else
            oDrawFormat.Alignment = StringAlignment.Far
        End If
        oDrawFormat.LineAlignment = StringAlignment.Center
        Dim font As New System.Drawing.Font("Microsoft Sans Serif", 7)
        g.DrawString(sText & ": " & String.Format("{0:0.0}", nYvalue * nUnitFactor) & " " & sUnitName, font,
           System.Drawing.Brushes.Black, oTextEndPoint.X + nOffsetX * 2, oTextEndPoint.Y, oDrawFormat)
        font.Dispose()
        oDrawFormat.Dispose()
        oPen.Dispose()

    End Sub
    ''' <summary>
    ''' Builds the envelope of all combinations as a single closed polygon. The upper edge is the
    ''' maximum over all combinations at each point, and the lower edge is the minimum. Every
    ''' combination must have at least as many points as the first one, whose positions are used for
    ''' x.
    ''' </summary>
    Private Sub PlotResponses(ByVal g As Graphics, ByVal oBeam As clsBeam, ByVal nDof As Integer, ByVal nUnitFactor As Double, ByVal nPicWidth As Integer, ByVal nPicHeight As Integer, _
       ByVal bFlipYvalues As Boolean)
        Dim oResultList As List(Of clsBeamResults)
        oResultList = oBeam.Results

        ' With N points the array runs from 0 to 2N-1. For N = 3 the upper bound is 5: indices 0
        ' to 2 hold the max edge and indices 5 down to 3 hold the min edge.
        Dim nNumberOfPolygonCorners As Integer = (oBeam.Results(0).ForcePoints.Count - 1) * 2 + 1

        Dim oPoints(nNumberOfPolygonCorners) As clsPoint2D
        '1: Set polygon points
        Dim nPoint As Integer
        ' For each station along the beam, scans every combination for the quantity selected by
        ' nDof. Values 0 to 2 are force components and 3 to 5 are moment components. Values 6 and
        ' 7 are tilted deformation components k and j, and 8 and 9 are global deformation
        ' components k and j.
        For nPoint = 0 To oBeam.Results(0).ForcePoints.Count - 1
            Dim nMinY As Double = 10000000000
            Dim nMaxY As Double = -10000000000
            For Each oCombi As clsBeamResults In oResultList
                Dim nCurrentValue As Double
                Select Case nDof
                    Case 0
                        nCurrentValue = oCombi.ForcePoints(nPoint).Vector.i
                    Case 1
                        nCurrentValue = oCombi.ForcePoints(nPoint).Vector.j
                    Case 2
                        nCurrentValue = oCombi.ForcePoints(nPoint).Vector.k
                    Case 3
                        nCurrentValue = oCombi.MomentPoints(nPoint).Vector.i
                    Case 4
                        nCurrentValue = oCombi.MomentPoints(nPoint).Vector.j
                    Case 5
                        nCurrentValue = oCombi.MomentPoints(nPoint).Vector.k
                    Case 6 'Tiltswitch)
                        nCurrentValue = oCombi.TiltedDeformations(nPoint).Vector.k
                    Case 7
                        nCurrentValue = oCombi.TiltedDeformations(nPoint).Vector.j
                    Case 8
                        nCurrentValue = oCombi.GlobalDeformations(nPoint).Vector.k
                    Case 9
                        nCurrentValue = oCombi.GlobalDeformations(nPoint).Vector.j
                End Select
                If nCurrentValue < nMinY Then nMinY = nCurrentValue
                If nCurrentValue > nMaxY Then nMaxY = nCurrentValue
            Next
            ' The max edge is filled left to right and the min edge right to left. Walking the
            ' array in order therefore traces the outline without crossing itself: max0, max1,
            ' max2, min2, min1, min0.
            oPoints(nPoint) = New clsPoint2D(oResultList(0).ForcePoints(nPoint).Position, nMaxY)
            oPoints(nNumberOfPolygonCorners - nPoint) = New clsPoint2D(oResultList(0).ForcePoints(nPoint).Position, nMinY)
        Next
        Dim oDisplayPoints(nNumberOfPolygonCorners) As Point

        For i = 0 To nNumberOfPolygonCorners


            Dim oIconLocation As System.Drawing.Point = GetDisplayPoint(oPoints(i), nPicWidth, nPicHeight, bFlipYvalues)
            oDisplayPoints(i) = oIconLocation
        Next
        ' The fill has alpha 150, so grid lines stay faintly visible through the envelope. The
        ' outline uses the same gray, fully opaque.
        Dim oBrush As New System.Drawing.SolidBrush(Color.FromArgb(150, 190, 190, 190))
        g.FillPolygon(oBrush, oDisplayPoints)
        oBrush.Dispose()
        Using oEdgePen As New Pen(Color.FromArgb(255, 190, 190, 190))
            g.DrawPolygon(oEdgePen, oDisplayPoints)
        End Using
    End Sub
    ''' <summary>
    ''' Draws one combination as an orange polyline 2 pixels wide. It uses the same nDof mapping and
    ''' the same coordinate transform as the envelope, so the curve lies inside the envelope.
    ''' </summary>
    Private Sub PlotHighlightedCurve(ByVal g As Graphics, ByVal oBeam As clsBeam, ByVal nDof As Integer, ByVal nUnitFactor As Double, ByVal nPicWidth As Integer,
        ByVal nPicHeight As Integer, ByVal bFlipYvalues As Boolean, ByVal nHighlightedCurve As Integer)
        Dim oRes As clsBeamResults
        oRes = oBeam.Results(nHighlightedCurve)
        Dim oPoints(oRes.ForcePoints.Count - 1) As clsPoint2D
        '1: Set polygon points
        Dim nPoint As Integer
        For nPoint = 0 To oRes.ForcePoints.Count - 1
            Dim nValue As Double = 0.0
            Select Case nDof
                Case 0
                    nValue = oRes.ForcePoints(nPoint).Vector.i
                Case 1
                    nValue = oRes.ForcePoints(nPoint).Vector.j
                Case 2
                    nValue = oRes.ForcePoints(nPoint).Vector.k
                Case 3
                    nValue = oRes.MomentPoints(nPoint).Vector.i
                Case 4
                    nValue = oRes.MomentPoints(nPoint).Vector.j
                Case 5
                    nValue = oRes.MomentPoints(nPoint).Vector.k
                Case 6 'Tiltswitch)
                    nValue = oRes.TiltedDeformations(nPoint).Vector.k
                Case 7
                    nValue = oRes.TiltedDeformations(nPoint).Vector.j
                Case 8
                    nValue = oRes.GlobalDeformations(nPoint).Vector.k
                Case 9
                    nValue = oRes.GlobalDeformations(nPoint).Vector.j
            End Select
            oPoints(nPoint) = New clsPoint2D(oRes.ForcePoints(nPoint).Position, nValue)
        Next
        Dim oDisplayPoints(oPoints.GetUpperBound(0)) As Point

        For i = 0 To oPoints.GetUpperBound(0)
            Dim oIconLocation As System.Drawing.Point = GetDisplayPoint(oPoints(i), nPicWidth, nPicHeight, bFlipYvalues)
            oDisplayPoints(i) = oIconLocation
        Next

        Using oCurvePen As New Pen(Color.FromArgb(255, 255, 117, 2), 2)
            g.DrawLines(oCurvePen, oDisplayPoints)
        End Using
    End Sub

    ''' <summary>
    ''' Pixels per unit on each axis. A 400-pixel-wide area on an 8 m beam gives 50 px/m. A
    ''' 200-pixel-high area over a display range of -60 to 60 gives about 1.667 px per unit.
    ''' </summary>
    Private Sub SetScaleFactors(ByVal nPicWidth As Integer, ByVal nPicHeight As Integer, ByVal nBeamLength As Double)
        Dim nDrawWidth As Integer = nPicWidth - nDrawAreaLeftMargin - nDrawAreaRightMargin
        Dim nDrawHeight As Integer = nPicHeight - nDrawAreaTopMargin - nDrawAreaBottomMargin

        _nXScale = nDrawWidth / (nBeamLength)

        ' The display range is twice the rounded limit, because the limits are symmetric.
        _nYScale = nDrawHeight / (_nMaxDisplayValue - _nMinDisplayValue)
    End Sub
    ''' <summary>
    ''' Draws the left and right frame lines, eleven horizontal grid lines with value labels, six x
    ''' positions with labels, and the unit captions. Everything uses the display range and scale
    ''' factors computed earlier.
    ''' </summary>
    Private Sub DrawAxis(ByVal g As Graphics, ByVal nPicWidth As Integer, ByVal nPicHeight As Integer, ByVal oBeam As clsBeam, ByVal sUnitName As String, ByVal bFlipYaxis As Boolean)
        ' Draw the axes.

        Dim axisPen As New Pen(Color.Black)

        g.DrawLine(axisPen, nDrawAreaLeftMargin, nPicHeight - nDrawAreaBottomMargin, nDrawAreaLeftMargin, nDrawAreaTopMargin)
        g.DrawLine(axisPen, nPicWidth - nDrawAreaRightMargin, nPicHeight - nDrawAreaBottomMargin, nPicWidth - nDrawAreaRightMargin, nDrawAreaTopMargin)

        ' Draw tick marks and grid lines.
        Dim gridPen As New Pen(Color.LightGray)

        Dim y0 As Double = _nMaxDisplayValue
        Dim y1 As Double = _nMinDisplayValue

        ' Draw the tick labels.
        Dim DrawFormat As New StringFormat()
        DrawFormat.Alignment = StringAlignment.Far
        DrawFormat.LineAlignment = StringAlignment.Center
        Dim font As New Font("Microsoft Sans Serif", 7)
        Dim textBrush As New SolidBrush(Color.Black)
        ' The loop runs 0 to 10 because the constant holds 10, giving ticks at 0, 1/10, ... and
        ' 10/10 of the range, measured up from the bottom of the plot area.
        For nYTic As Integer = 0 To nDrawAreaRightMargin

            Dim nValue As Double = _nScaleIncrement * nYTic
            Dim yPos As Integer = nPicHeight - nDrawAreaBottomMargin - nValue * _nYScale
            ' Converts the tick offset back to a value and applies the unit factor. With the range
            ' -60 to 60 and step 12, tick 3 is labelled -24. With flipping, the sign is negated to
            ' match the flipped data.
            Dim dValue As Double = (nValue + _nMinDisplayValue) * UnitScaleFactor
            If bFlipYaxis = True Then dValue = -dValue
            Dim sValue As String = GetFormattedString(dValue)


            Dim myPen As Pen = gridPen
            ' Ticks 0, 5 and 10 are the bottom line, the zero line and the top line. Tick 5 is the
            ' zero line because the range is symmetric. These three are drawn black, and the
            ' others light gray.
            If nYTic = 0 Or nYTic = 5 Or nYTic = nDrawAreaRightMargin Then
                myPen = axisPen
            End If
            g.DrawLine(myPen, nDrawAreaLeftMargin - 2, yPos, nPicWidth - nDrawAreaRightMargin, yPos)
            g.DrawString(sValue, font, textBrush, nDrawAreaLeftMargin - 1, yPos, DrawFormat)

        Next nYTic


        DrawFormat.Dispose()
        DrawFormat = New StringFormat()
        DrawFormat.Alignment = StringAlignment.Center
        DrawFormat.LineAlignment = StringAlignment.Near
        g.DrawString("[" + sUnitName + "]", font, textBrush, 25, 1, DrawFormat)

        ' The beam length is split into 5 equal intervals. Only the inner positions 1 to 4 get
        ' vertical grid lines, because the frame lines already mark the two ends.
        Const nNumberOfPoints As Integer = 5
        Dim nIncrement As Double = oBeam.Length / nNumberOfPoints

        For nXTic As Integer = 0 To nNumberOfPoints
            Dim nXValue As Double = nXTic * nIncrement
            Dim nXPos As Integer = nDrawAreaLeftMargin + nXValue * _nXScale

            If nXTic > 0 And nXTic < 5 Then g.DrawLine(gridPen, nXPos, nPicHeight - nDrawAreaBottomMargin, nXPos, nDrawAreaTopMargin)

            g.DrawString(String.Format("{0:0.0}", nXValue), font, textBrush, nXPos, nPicHeight - nDrawAreaBottomMargin + 3, DrawFormat)
        Next

        g.DrawString("[m]", font, textBrush, nPicWidth / 2, nPicHeight - 12, DrawFormat)
        DrawFormat.Dispose()
        textBrush.Dispose()
        font.Dispose()
        gridPen.Dispose()
        axisPen.Dispose()

    End Sub


    ''' <summary>
    ''' Picks the number of decimals from the magnitude. Values below 1e-7 print as 0. Below 0.001
    ''' they get four decimals, then three, two and one for each further factor of ten, and 1 or
    ''' more gets none. So 0.42 gives "0.4" and 3.7 gives "4".
    ''' </summary>
    Private Function GetFormattedString(ByVal nValue As Double) As String


        Dim stringFormat As String
        Dim nAbsoluteValue As Double = Math.Abs(nValue)
        stringFormat = "{0:0}"
        If nAbsoluteValue < 0.0000001 Then
            stringFormat = "{0:0}"
        ElseIf nAbsoluteValue < 0.001 Then
            stringFormat = "{0:0.0000}"
        ElseIf nAbsoluteValue < 0.01 Then
            stringFormat = "{0:0.000}"
        ElseIf nAbsoluteValue < 0.1 Then
            stringFormat = "{0:0.00}"
        ElseIf nAbsoluteValue < 1 Then
            stringFormat = "{0:0.0}"
        End If



        Return String.Format(stringFormat, nValue)
    End Function

    ''' <summary>
    ''' Maps a (beam position, value) pair to a pixel. x grows from the left margin at _nXScale. y
    ''' is measured down from the pixel row of value zero, after optional negation of the value.
    ''' </summary>
    Private Function GetDisplayPoint(ByVal oPoint As clsPoint2D, ByVal nPicWidth As Integer, ByVal nPicHeight As Integer, ByVal bFlipYvalue As Boolean) As Point
        ' The row where value zero lies: the top margin plus the upper display limit in pixels.
        ' With limit 60 and 1.667 px per unit this is 18 + 100 = 118, so a value of 52 lands near
        ' row 31.
        Dim ny0 As Integer = nDrawAreaTopMargin + _nMaxDisplayValue * _nYScale
        Dim nyValue As Double = oPoint.y
        If bFlipYvalue = True Then nyValue = -nyValue
        Dim y As Integer = ny0 - nyValue * _nYScale
        Dim x As Integer = nDrawAreaLeftMargin + oPoint.x * _nXScale

        Return New Point(x, y)
    End Function


    ''' <summary>
    ''' Rounds the extremes up to a symmetric axis range. For min -37 and max 52, both give a size
    ''' class of 10. The multiples just above are 40 and 60, so the axis runs from -60 to 60 with a
    ''' step of 12.
    ''' </summary>
    Private Sub SetMinMaxScaleDisplayValues(ByVal nUnitFactor As Double)
        Dim nValueAbsoluteLimit As Double
        Dim nMinValueAbsoluteLimit As Double
        Dim nMaxValueAbsoluteLimit As Double
        If Math.Abs(_nMinValue) > Math.Abs(_nMaxValue) Then
            nValueAbsoluteLimit = Math.Abs(_nMinValue)
        Else
            nValueAbsoluteLimit = Math.Abs(_nMaxValue)
        End If

        ' For magnitudes at or below 1, the values are scaled by 100, 1000 and so on before
        ' rounding, then scaled back. For a max of 0.35, 35 gives 10, then 0.1, and the limit
        ' becomes 0.4.
        If nValueAbsoluteLimit > 1 Then
            nMinValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMinValue)
            nMaxValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMaxValue)
        End If

        If nValueAbsoluteLimit <= 1 And nValueAbsoluteLimit > (0.1) Then
            nMinValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMinValue * 100) / 100
            nMaxValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMaxValue * 100) / 100
        End If
        If nValueAbsoluteLimit <= (0.1) And nValueAbsoluteLimit > 0.01 Then
            nMinValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMinValue * 1000) / 1000
            nMaxValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMaxValue * 1000) / 1000
        End If
        If nValueAbsoluteLimit <= 0.01 And nValueAbsoluteLimit > 0.001 Then
            nMinValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMinValue * 10000) / 10000
            nMaxValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMaxValue * 10000) / 10000
        End If
        If nValueAbsoluteLimit <= (0.001) And nValueAbsoluteLimit > 0.0001 Then
            nMinValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMinValue * 100000) / 100000
            nMaxValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMaxValue * 100000) / 100000
        End If
        If nValueAbsoluteLimit <= (0.0001) And nValueAbsoluteLimit > 0.00001 Then
            nMinValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMinValue * 1000000) / 1000000
            nMaxValueAbsoluteLimit = GetClosestTenthOfUpperValue(_nMaxValue * 1000000) / 1000000
        End If
        ' Results below 1e-5 in magnitude, including all-zero results, use 1e-5 as the size class.
        ' GetClosestUpperValue then returns at least 1e-5, so the display range is not zero.
        If nValueAbsoluteLimit < (0.00001) Then
            nMinValueAbsoluteLimit = 0.00001
            nMaxValueAbsoluteLimit = 0.00001
        End If
        ' The larger size class is used for both extremes, so min and max are rounded on the same
        ' grid. The wider of the two rounded values becomes the symmetric limit.
        Dim nLargestValue As Double = Math.Max(nMaxValueAbsoluteLimit, nMinValueAbsoluteLimit)
        Dim nLowerValueMin As Double = GetClosestUpperValue(nLargestValue, _nMinValue, False)
        Dim nLowerValueMax As Double = GetClosestUpperValue(nLargestValue, _nMaxValue, False)
        Dim nMaxLimit As Double = Math.Max(nLowerValueMin, nLowerValueMax)

        _nMinDisplayValue = -nMaxLimit
        _nMaxDisplayValue = nMaxLimit

        _nScaleIncrement = (_nMaxDisplayValue - _nMinDisplayValue) / 10
    End Sub
    ''' <summary>
    ''' Returns the first multiple of nSelectedSizeClass (0, 1, 2 ... times) that is strictly
    ''' greater than the magnitude of nValue. For size 10 and a value of -37 it returns 40. The
    ''' search stops after 11 steps, so the result is at most 11 times the size class. bIsUpper does
    ''' not affect the result.
    ''' </summary>
    Private Function GetClosestUpperValue(ByVal nSelectedSizeClass As Double, ByVal nValue As Double, ByVal bIsUpper As Boolean)
        Dim nTarget As Double = Math.Abs(nValue)
        Dim nCounter As Integer = 0
        For nTest As Integer = 0 To nDrawAreaRightMargin
            If (nSelectedSizeClass * nTest > nTarget) Then
                Exit For
            End If
            nCounter += 1
        Next
        Return nSelectedSizeClass * nCounter
    End Function
    ''' <summary>
    ''' Returns one tenth of the smallest power of ten from 10^2 up that exceeds the magnitude. So
    ''' 37 gives 10 and 250 gives 100. Anything below 100 gives 10, and magnitudes at or above 10^10
    ''' give 10^9.
    ''' </summary>
    Private Function GetClosestTenthOfUpperValue(ByVal nNumber As Double) As Double

        Dim nAbsoluteNumber As Double = Math.Abs(nNumber)

        Dim nTenthPow As Integer = 0
        For nTest As Integer = 2 To nDrawAreaRightMargin
            If (10 ^ nTest) > nAbsoluteNumber Then
                nTenthPow = nTest
                Exit For
            End If
            nTenthPow = nTest
        Next
        Return (10 ^ nTenthPow) / 10

    End Function
    ''' <summary>
    ''' Scans every station of every combination for the quantity chosen by nDof. It keeps the
    ''' overall minimum and maximum and the beam positions where they occur. The sentinels are reset
    ''' first, so each call starts fresh.
    ''' </summary>
    Private Sub SetMinMaxValues(ByVal oBeam As clsBeam, ByVal nDof As Integer)
        _nMinValue = 100000000000
        _nMaxValue = -100000000000
        For i = 0 To oBeam.Results(0).ForcePoints.Count - 1
            For Each oCombi As clsBeamResults In oBeam.Results
                Dim nValue As Double
                If nDof < 3 Then
                    nValue = oCombi.ForcePoints(i).Vector.GetComponent(nDof)
                End If
                If nDof >= 3 And nDof < 6 Then ' save moment in local coordinates
                    nValue = oCombi.MomentPoints(i).Vector.GetComponent(nDof - 3)
                End If
                If nDof >= 6 And nDof < 8 Then
                    If nDof = 6 Then nValue = oCombi.TiltedDeformations(i).Vector.GetComponent(2)
                    If nDof = 7 Then nValue = oCombi.TiltedDeformations(i).Vector.GetComponent(1)
                End If
                If nDof >= 8 And nDof < 10 Then
                    If nDof = 8 Then nValue = oCombi.GlobalDeformations(i).Vector.GetComponent(2)
                    If nDof = 9 Then nValue = oCombi.GlobalDeformations(i).Vector.GetComponent(1)
                End If
                Dim nPosition As Double = oCombi.ForcePoints(i).Position
                ' Strict comparisons keep the first occurrence on ties. Stations are visited in
                ' order and combinations within each station, so the leftmost extreme position is
                ' kept.
                If nValue < _nMinValue Then
                    _nMinValue = nValue
                    _nMinValuePosition = nPosition
                End If
                If nValue > _nMaxValue Then
                    _nMaxValue = nValue
                    _nMaxValuePosition = nPosition
                End If
            Next
        Next
    End Sub
End Class
