' Draws a bar chart of ratios onto the Graphics in g, which must be set, along with Ratios and
' Descriptions, before Draw runs. Draw finds the largest ratio (capped at 5000), draws a frame, a
' rotated caption on the left and percentage labels on the right, then gives each description an
' equal slot. Each bar is gray up to ratio 1 and red above it.
Imports System.Drawing.Drawing2D

Public Class BarDiagram

    ''' <summary>
    ''' Draw leaves this surface with its transform reset and its SmoothingMode at AntiAlias.
    ''' </summary>
    Public g As Graphics
    Public Width As Integer = 400
    Public Height As Integer = 300
    Public LeftMargin As Integer = 15
    Public RightMargin As Integer = 20
    Public BottomMargin As Integer = 15
    Public TopMargin As Integer = 10
    Public oLinePen As New Pen(Color.Black)
    Public oGrayBrush As New SolidBrush(Color.FromArgb(255, 200, 200, 200))
    Public oRedBrush As New SolidBrush(Color.FromArgb(255, 255, 100, 100))
    Public VerticalLabelText As String = "Ratio"
    Public HorizontalSpacing As Integer = 75
    Public ArrowExtension As Integer = 15

    ''' <summary>
    ''' Bar i uses Ratios(i), so this list needs at least as many entries as Descriptions.
    ''' </summary>
    Public Ratios As New List(Of Double)
    Public Descriptions As New List(Of String)
    Public Font As New Font("Sans Serif", 8.25)

    Public Sub Draw()
        ' Purpose: draw bars

        Dim vRotated As New StringFormat
        vRotated.Alignment = StringAlignment.Center
        vRotated.LineAlignment = StringAlignment.Center
        Dim hNormal As New StringFormat
        hNormal.Alignment = StringAlignment.Far
        hNormal.LineAlignment = StringAlignment.Center
        g.SmoothingMode = SmoothingMode.AntiAlias

        ' Gap added to the right of the frame, widened to 24 when the maximum exceeds 10 so that
        ' longer percentage labels fit.
        Dim HorizontalOffsetForHatch As Integer = 16

        ' 1. Fill List of data
        Dim dMaxY As Double = 0.0
        ' Only the loop variable is clamped; dMaxY stays 0 for an empty list or for a list with no
        ' positive value.
        For Each r As Double In Me.Ratios
            If r > dMaxY Then ' check for max value
                If r > 5000 Then
                    dMaxY = 5000
                    r = 5000
                Else
                    dMaxY = r
                End If
            End If
        Next

        ' determine maximum value
        Dim BarWidth As Integer = 10
        Dim MaxY As Double = dMaxY

        Dim dCorrectedMaxy As Double
        ' The scale always reaches at least ratio 1, so a maximum of 0.4 is drawn against a 100%
        ' top.
        If dMaxY <= 1.0 Then
            dCorrectedMaxy = 1
        Else
            dCorrectedMaxy = dMaxY
        End If

        If dMaxY > 10.0 Then
            HorizontalOffsetForHatch = 24
        End If

        ' draw 4 lines (frame)
        ' base line
        g.DrawLine(oLinePen, LeftMargin, Height - BottomMargin, Width - RightMargin - HorizontalOffsetForHatch, Height - BottomMargin)
        ' top line
        g.DrawLine(oLinePen, LeftMargin, TopMargin, Width - RightMargin - HorizontalOffsetForHatch, TopMargin)
        ' line on left
        g.DrawLine(oLinePen, LeftMargin, Height - BottomMargin, LeftMargin, TopMargin)
        ' line on right
        g.DrawLine(oLinePen, Width - RightMargin - HorizontalOffsetForHatch, Height - BottomMargin, Width - RightMargin - HorizontalOffsetForHatch, TopMargin)

        ' draw vertical label (Ratio)
        Dim VertLabelX As Integer = LeftMargin - 8
        Dim VertLabelY As Integer = TopMargin + (Height - TopMargin - BottomMargin) / 2
        ' Rotation is applied before translation, so the caption turns -90 degrees about the
        ' origin and then moves to (7, 148) with the defaults; the reset keeps later drawing
        ' unrotated.
        g.RotateTransform(-90, MatrixOrder.Append)
        g.TranslateTransform(VertLabelX, VertLabelY, MatrixOrder.Append)
        g.DrawString(VerticalLabelText, Font, Brushes.Black, 0, 0, vRotated)
        g.ResetTransform() ' remember to reset

        ' Preliminary calculations and settings
        Dim YFactor As Double = (Height - TopMargin - BottomMargin) / dCorrectedMaxy
        Dim do100perc As Boolean = False

        ' draw y axis and %-labels on the right
        Dim ypercfactor As Double
        ' Tick step comes from the corrected maximum: 2.5 lies in (2, 3], giving a step of 0.5 and
        ' labels from 50% to 250%.
        If dCorrectedMaxy <= 1.4 Then ypercfactor = 25 / 100
        If dCorrectedMaxy > 1.4 And dCorrectedMaxy <= 2 Then ypercfactor = 0.3333333333
        If dCorrectedMaxy > 2 And dCorrectedMaxy <= 3 Then ypercfactor = 50 / 100
        If dCorrectedMaxy > 3 And dCorrectedMaxy <= 6 Then ypercfactor = 100 / 100
        If dCorrectedMaxy > 6 And dCorrectedMaxy <= 12 Then ypercfactor = 200 / 100
        If dCorrectedMaxy > 12 And dCorrectedMaxy <= 24 Then ypercfactor = 400 / 100
        If dCorrectedMaxy > 24 And dCorrectedMaxy <= 48 Then ypercfactor = 800 / 100
        ' Above 48 there are no stepped ticks, only one label with the maximum at the frame's top.
        If dCorrectedMaxy > 48 Then
            ypercfactor = 1600 / 100
            do100perc = True
        End If

        Dim ypercLab As Double = ypercfactor
        Dim ypos As Integer
        Dim ypos100perc As Integer
        If do100perc = False Then
            ' No gray grid line is drawn within 2% of the top, where the frame line already runs.
            Do Until ypercLab > dCorrectedMaxy
                ypos = Height - BottomMargin - ypercLab * YFactor
                If ypercLab < 0.98 * dCorrectedMaxy Then
                    g.DrawLine(Pens.LightGray, LeftMargin, ypos, Width - RightMargin - HorizontalOffsetForHatch, ypos)
                End If
                g.DrawLine(Pens.Black, Width - RightMargin - HorizontalOffsetForHatch, ypos, Width - RightMargin - HorizontalOffsetForHatch + 4, ypos)
                g.DrawString(String.Format("{0:0}", ypercLab * 100) + "%", Font, Brushes.Black, Width + 1, ypos, hNormal)
                ypercLab = ypercLab + ypercfactor
            Loop
        Else
            ypos100perc = TopMargin
            g.DrawLine(Pens.Black, Width - RightMargin - HorizontalOffsetForHatch, ypos100perc, Width - RightMargin - HorizontalOffsetForHatch + 4, ypos100perc)
            g.DrawString(String.Format("{0:0}", dCorrectedMaxy * 100) + "%", Font, Brushes.Black, Width + 1, ypos100perc, hNormal)
        End If

        ' initialize loop

        Dim sngXOffset As Double = 0
        Dim ccounter As Integer = 0
        Dim ytop As Integer = 0
        Dim ybot As Integer = 0

        Dim oPoints(3) As Point
        Dim oPointsHatch(3) As Point

        ' determine horizontal spacing
        Dim nrOfBars As Integer = Me.Descriptions.Count
        Dim totalBarWidth As Integer = Width - RightMargin - HorizontalOffsetForHatch - LeftMargin
        ' With the defaults the frame is 349 px wide, so four bars get CInt(87.25) = 87 px each; a
        ' zero count makes the quotient infinite and CInt throws.
        HorizontalSpacing = CInt(totalBarWidth / nrOfBars)

        For Each des As String In Me.Descriptions

            ' Each bar starts at its slot's centre: slot 1 of four starts at 15 + 43.5 + 87 =
            ' 145.5.
            sngXOffset = LeftMargin + HorizontalSpacing * 0.5 + (HorizontalSpacing) * ccounter

            ' if > Y max than draw only red block
            If Ratios(ccounter) < MaxY Then
                ytop = Height - BottomMargin - YFactor * Ratios(ccounter)
                ybot = Height - BottomMargin
            Else
                ytop = Height - BottomMargin - YFactor * MaxY
                ybot = Height - BottomMargin

            End If
            ' Draw normal Points
            If Ratios(ccounter) <= 1 Then ' overloop voorkomen
                oPoints(0) = New Point(sngXOffset, ybot)
                oPoints(1) = New Point(sngXOffset + BarWidth, ybot)
                oPoints(2) = New Point(sngXOffset + BarWidth, ytop)
                oPoints(3) = New Point(sngXOffset, ytop)

                ' do not draw 2nd hatch points
                ReDim oPointsHatch(0)
            Else
                ' The gray block stops one YFactor above the base, at ratio 1: with YFactor 110
                ' and base 285, ratio 2 gives gray from 285 to 175 and red from 175 to 65.
                oPoints(0) = New Point(sngXOffset, ybot)
                oPoints(1) = New Point(sngXOffset + BarWidth, ybot)
                oPoints(2) = New Point(sngXOffset + BarWidth, ybot - YFactor)
                oPoints(3) = New Point(sngXOffset, ybot - YFactor)

                ' Draw Extra Points for Hatch (top of bar)
                ReDim oPointsHatch(3)
                oPointsHatch(0) = New Point(sngXOffset, ybot - YFactor)
                oPointsHatch(1) = New Point(sngXOffset + BarWidth, ybot - YFactor)
                oPointsHatch(2) = New Point(sngXOffset + BarWidth, ytop)
                oPointsHatch(3) = New Point(sngXOffset, (ytop))

            End If

            ' Draw Bar
            g.FillPolygon(oGrayBrush, oPoints)

            If oPointsHatch.Length > 1 Then
                g.FillPolygon(oRedBrush, oPointsHatch)
            End If

            ' Draw Description

            Dim nTextBoxXPosition As Integer = sngXOffset + BarWidth * 0.5
            g.DrawString(Descriptions(ccounter), Font, Brushes.Black, nTextBoxXPosition, Height - BottomMargin + 8, vRotated)

            ccounter += 1
        Next

        vRotated.Dispose()
        hNormal.Dispose()


    End Sub

End Class
