' Renders a concrete cross-section to a PNG file. Draw reads the public fields as its settings and
' builds a View2D scene of the section outline, main bars, y/z axes, shear links and, optionally,
' a neutral-axis line. It then draws that scene onto a Width×Height bitmap and saves it to
' FilePath. Section coordinates are mapped to pixels by one uniform factor, offset from a point
' set by half the image width and Section.enZ. Flags set while the outline is drawn record whether
' it was cut at the left or right margin, and they decide later how the links are drawn. Any
' exception inside Draw ends it silently, with no file written.
Imports ZenneVan
Imports JalmeTra

Public Class CrossSectionPlot
    ''' <summary>
    ''' An empty path makes Draw return before doing any work.
    ''' </summary>
    Public FilePath As String = ""
    Public Width As Integer = 700
    Public Height As Integer = 700
    ''' <summary>
    ''' Has no declared type, so it is held as Object. It sets line thickness, the margin kept for
    ''' the axes, arrowhead size and the label font size.
    ''' </summary>
    Public Scale = 25
    Public Section As clsSection
    Public Rebars As clsRebarCrossSection = Nothing
    ''' <summary>
    ''' Multiplied by 0.001 before being combined with section dimensions in the link geometry.
    ''' </summary>
    Public ConcreteCover As Double = 30
    ''' <summary>
    ''' When True the section is fitted by height alone, so a wide section may overrun the sides and
    ''' be cut at the margins.
    ''' </summary>
    Public ClipHorizontal As Boolean = False
    Public DrawAxis As Boolean = True
    Public DrawNA As Boolean = False
    ''' <summary>
    ''' ZNa and Alpha are read only when DrawNA is True. ZNa is the line's offset from the section
    ''' origin, and Alpha is its angle, passed to Cos and Sin as radians.
    ''' </summary>
    Public ZNa As Double
    Public Alpha As Double

Public Sub Draw()
    Try
        If FilePath = "" Then Exit Sub

        'Get the bitmap drawing
        Dim bm = New Bitmap(Width, Height)
        Dim MyGraphics As Graphics = Graphics.FromImage(bm)

        'CREATE A NEW CAD VIEW

        Dim MyView As New View2D
        MyView.PicHeight = Height
        MyView.PicWidth = Width
        MyView.BackColor = Color.White

        'Linewidth etc.
        Dim LineWidth = CInt(Scale * 0.12)
        ' With the default Scale of 25, LineWidth = CInt(3.0) = 3 px and HbWidth = CInt(1.5) = 2
        ' px, because CInt rounds halves to the even integer.
        Dim HbWidth = CInt(LineWidth * 0.5)
        ' The margin round the section is 1.8×Scale (45 px at Scale 25) to leave room for the axis
        ' labels, or 0.4×Scale (10 px) without axes.
        Dim AxisOffset = Scale * 1.8
        If Me.DrawAxis = False Then
            AxisOffset = Scale * 0.4
        End If
        ' Pixels per section unit in each direction once both margins are removed. Example: a
        ' 700×700 image with margin 45, h = 0.6 and w = 0.3 gives 610/0.6 ≈ 1016.7 vertically and
        ' 610/0.3 ≈ 2033.3 horizontally.
        Dim AvgScaleY = (Height - 2 * AxisOffset) / Section.h
        Dim AvgScaleZ = (Width - 2 * AxisOffset) / Section.w

        'Section scale
        Dim AvgScale As Double
        ' Normally the smaller factor wins so the whole section fits (≈1016.7 in the example
        ' above). With ClipHorizontal the height factor is used even if the width then overflows.
        If Me.ClipHorizontal Then
            AvgScale = AvgScaleY
        Else
            If AvgScaleZ >= AvgScaleY Then
                AvgScale = AvgScaleY
            Else
                AvgScale = AvgScaleZ
            End If
        End If

        'Background
        Dim ZSecCo = MyView.AddRectangle(New clsPoint2D(0, 0), New clsPoint2D(Width, Height))
        With ZSecCo
            .Color = Color.White
            .LineWidth = LineWidth
            .ScaleWidth = False
            .Fill = True
        End With

        'Get the section origin
        Dim yLoc = Width * 0.5
        ' The origin's pixel x is the image centre. Its pixel y lies enZ scaled units past the
        ' margin, so zLoc = 45 + enZ×AvgScale in the example.
        Dim zLoc As Double = AxisOffset + Section.enZ * AvgScale

        ' TLoc and TrLoc record whether the outline was cut at the left or right margin. TLoc also
        ' switches the links to straight bands later.
        Dim TLoc = False
        Dim TrLoc = False

        Dim Origin As New clsPoint2D
        Dim FarPoint As New clsPoint2D
        ' The clip window sits 1% inside the margin line. At margin 45 it spans 44.55 to 655.45
        ' px, so a segment cut at the window edge ends just outside the 45 px limit and the side
        ' checks below catch it.
        Origin.x = AxisOffset * 0.99
        Origin.y = AxisOffset * 0.99
        FarPoint.x = Width - AxisOffset * 0.99
        FarPoint.y = Height - AxisOffset * 0.99

        'DRAW THE CROSS-SECTION - OUTLINE

        For Each ZSegment As clsSegment In Section.Shape.Segments
            Dim ZStartPt As New clsPoint2D
            Dim ZEndPt As New clsPoint2D
            ' Section x maps to pixel x and section y to pixel y, each scaled by AvgScale and
            ' offset by the origin.
            ZStartPt.x = ZSegment.StartPoint.x * AvgScale + yLoc
            ZStartPt.y = ZSegment.StartPoint.y * AvgScale + zLoc
            ZEndPt.x = ZSegment.EndPoint.x * AvgScale + yLoc
            ZEndPt.y = ZSegment.EndPoint.y * AvgScale + zLoc
            'clip to drawing area
            Dim clipped = clsMath.ClipLineSegmentTo2DRectangle(ZStartPt, ZEndPt, Origin, FarPoint)
            ' Segments wholly outside the window give Nothing and are skipped. The others are
            ' drawn only over the part inside.
            If clipped IsNot Nothing Then
                Dim ObjLine = MyView.AddLine(clipped(0), clipped(1))
                With ObjLine
                    .Color = Color.Black
                    .LineWidth = LineWidth
                    .ScaleWidth = False
                End With
                'check whether the outline reaches the sides
                If clipped(0).x < AxisOffset Then TLoc = True
                If clipped(0).x > Width - AxisOffset Then TrLoc = True
                If clipped(1).x < AxisOffset Then TLoc = True
                If clipped(1).x > Width - AxisOffset Then TrLoc = True
            End If
        Next

        'draw, if necessary
        If TrLoc = True Then
            Dim ObjLine = MyView.AddLine(New clsPoint2D(Width - AxisOffset, 0), New clsPoint2D(Width - AxisOffset, Height))
            With ObjLine
                .Color = Color.Black
                .LineWidth = LineWidth
                .ScaleWidth = False
            End With
        End If
        If TLoc = True Then
            Dim ObjLine = MyView.AddLine(New clsPoint2D(AxisOffset, 0), New clsPoint2D(AxisOffset, Height))
            With ObjLine
                .Color = Color.Black
                .LineWidth = LineWidth
            End With
        End If


        'DRAW REINFORCEMENT
        If Me.Rebars IsNot Nothing Then
            ' Index i addresses MainRebarY, MainRebarZ, MainRebarDiameters and, later,
            ' MainRebarTypes together, so these lists must have matching lengths. Each bar is a
            ' filled circle whose radius is the bar radius in pixels.
            For i = 0 To Rebars.MainRebarDiameters.Count - 1
                ' Only the horizontal position is tested. Bars whose centre falls in a side margin
                ' are skipped, while the vertical position is never checked.
                If Rebars.MainRebarY(i) * AvgScale + yLoc < Width - AxisOffset AndAlso Rebars.MainRebarY(i) * AvgScale + yLoc > AxisOffset Then
                    Dim Rb = MyView.AddEllipse(New clsPoint2D(Rebars.MainRebarY(i) * AvgScale + yLoc, Rebars.MainRebarZ(i) * AvgScale + zLoc), Rebars.MainRebarDiameters(i) * 0.5 * AvgScale, Rebars.MainRebarDiameters(i) * 0.5 * AvgScale)
                    With Rb
                        .Color = Color.Black
                        .Fill = True
                    End With
                End If
            Next
        End If

        'DRAW Y - AXIS
        If Me.DrawAxis = True Then
            Dim Centroid As New clsPoint2D
            Centroid.x = yLoc
            Centroid.y = zLoc
            Dim ypxMinimum As Double
            ' The y arrow runs from the origin toward pixel x 0 and ends 2×Scale beyond the scaled
            ' enY extent. It is clamped at 0 so it never leaves the image.
            ypxMinimum = Centroid.x - Section.enY * AvgScale - 2 * Scale
            If ypxMinimum < 0 Then ypxMinimum = 0
            Dim AxLine = MyView.AddLine(Centroid, New clsPoint2D(ypxMinimum, Centroid.y))
            With AxLine
                .Color = Color.Black
                .LineWidth = HbWidth
                .LeaderStart = False
                .LeaderEnd = True
                .LeaderScale = Scale * 0.7
                .ScaleWidth = False
            End With
            ' The y label sits at the arrow tip, shifted 2×Scale vertically.
            Dim AxLineText = MyView.AddText("y", New clsPoint2D(ypxMinimum, Centroid.y + (Scale * 2)))
            With AxLineText
                .Color = Color.Black
                .FontName = "Times New Roman"
                .FontSize = Scale
            End With
            ' The z arrow runs from the origin to the image edge at Height, and its label sits
            ' just inside that edge.
            Dim AxLine2 = MyView.AddLine(Centroid, New clsPoint2D(Centroid.x, Height))
            With AxLine2
                .Color = Color.Black
                .LineWidth = HbWidth
                .LeaderStart = False
                .LeaderEnd = True
                .LeaderScale = Scale * 0.7
                .ScaleWidth = False
            End With
            Dim AxLineText2 = MyView.AddText("z", New clsPoint2D(Centroid.x + (Scale * 0.5), Height - (0.1 * Scale)))
            With AxLineText2
                .Color = Color.Black
                .FontName = "Times New Roman"
                .FontSize = Scale
            End With
        End If

        'DRAW THE LINKS
        If Me.Rebars IsNot Nothing AndAlso Me.Rebars.ShearRebarSpacing > 0 Then
            ' Both radii are inferred as Integer and hold pixel radii of the link bends. Each
            ' equals the bar radius plus half the link diameter, so the bend wraps round a bar.
            ' Example: bar 0.02, link 0.008 and AvgScale 1000 give CInt(0.014×1000) = 14 px.
            Dim UpLinkRadius = 0, LwLinkRadius = 0
            'radii of links for rectangular and T sections
            If Not Section.SectionType = clsSection.SectionTypes.enZIntRoundTubular Then
                'Extract rebars closest to corners
                For i = 0 To Rebars.MainRebarDiameters.Count - 1
                    'upper rebar
                    If Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.enTop Then
                        ' Among bars typed enTop, the last one with positive Z sets the upper
                        ' radius and the last one with Z ≤ 0 sets the lower radius.
                        If Rebars.MainRebarZ(i) > 0 Then
                            UpLinkRadius = CInt((Rebars.MainRebarDiameters(i) * 0.5 + Rebars.ShearRebarDiameter * 0.5) * AvgScale)
                        End If
                        If Rebars.MainRebarZ(i) <= 0 Then
                            LwLinkRadius = CInt((Rebars.MainRebarDiameters(i) * 0.5 + Rebars.ShearRebarDiameter * 0.5) * AvgScale)
                        End If
                    End If
                Next
                ' Without any enTop bar, a nominal bar radius of 0.005 is assumed. For the example
                ' link this gives (0.005 + 0.004)×1000 = 9 px.
                If UpLinkRadius = 0 And LwLinkRadius = 0 Then
                    UpLinkRadius = CInt((0.005 + Rebars.ShearRebarDiameter * 0.5) * AvgScale)
                    LwLinkRadius = CInt((0.005 + Rebars.ShearRebarDiameter * 0.5) * AvgScale)
                End If
                ' If only one side found a bar, that radius is reused for the other, so neither
                ' bend has zero size.
                If UpLinkRadius = 0 Then UpLinkRadius = LwLinkRadius
                If LwLinkRadius = 0 Then LwLinkRadius = UpLinkRadius
            End If

            'circular links
            If Section.SectionType = clsSection.SectionTypes.enZIntRoundTubular Then
                ' A round tubular section gets one circular link. It is inset from the outer
                ' radius w/2 by the cover plus half the link diameter, and its stroke is as wide
                ' as the link.
                Dim RndLink = MyView.AddEllipse(New clsPoint2D(yLoc, zLoc), (Section.w * 0.5 - ConcreteCover * 0.001 - Rebars.ShearRebarDiameter * 0.5) * AvgScale, (Section.w * 0.5 - ConcreteCover * 0.001 - Rebars.ShearRebarDiameter * 0.5) * AvgScale)
                With RndLink
                    .Color = Color.Black
                    .Fill = False
                    .Width = CInt(Rebars.ShearRebarDiameter * AvgScale)
                End With
            Else
                'locate in upper left corner
                Dim mTop = CInt((Section.epZ - ConcreteCover * 0.001 - Rebars.ShearRebarDiameter * 0.5) * AvgScale + zLoc)
                'locate lower left corner
                Dim mBot = CInt((-Section.enZ + ConcreteCover * 0.001 + Rebars.ShearRebarDiameter * 0.5) * AvgScale + zLoc)
                'locate on web lines, if applicable
                Dim wtL As New Integer
                ' mTop and mBot are the pixel rows of the link centreline, inset by cover plus
                ' half a link from epZ and −enZ. wtL, wtR and both third points start at 0 and
                ' stay 0 for any section type not listed below.
                Dim wtR As New Integer
                Dim twRTp As Double
                Dim twLTp As Double
                ' For the listed types, the link's vertical legs lie cover plus half a link inside
                ' each face of a web of width tw centred on the origin.
                If Section.SectionType = clsSection.SectionTypes.RectangleConcrete OrElse Section.SectionType = clsSection.SectionTypes.enZITsect OrElse _
                    Section.SectionType = clsSection.SectionTypes.enZInvIsect OrElse _
                    Section.SectionType = clsSection.SectionTypes.enZInvLsect OrElse _
                    Section.SectionType = clsSection.SectionTypes.enZIsect OrElse _
                    Section.SectionType = clsSection.SectionTypes.enzInvTsect Then
                    wtL = CInt((-Section.tw * 0.5 + ConcreteCover * 0.001 + Rebars.ShearRebarDiameter * 0.5) * AvgScale + yLoc)
                    wtR = CInt((Section.tw * 0.5 - ConcreteCover * 0.001 - Rebars.ShearRebarDiameter * 0.5) * AvgScale + yLoc)
                    'check third-points
                    Dim cov As Double = (Section.tw - 2 * ConcreteCover * 0.001 - Rebars.ShearRebarDiameter)
                    ' Third points of the link's clear span across the web, in section units.
                    ' Example: tw = 0.3, cover 30 (0.03) and link 0.008 give cov = 0.232 and third
                    ' points at ±(0.15 − 0.0773) = ±0.0727.
                    twRTp = Section.tw * 0.5 - 1 / 3 * cov
                    twLTp = -Section.tw * 0.5 + 1 / 3 * cov
                End If
                'check rebars in corners and at third points
                Dim xLw As Double = 100000000
                ' xLw and xTop start at the sentinel 100000000, so the first eligible bar always
                ' replaces it. xTop and DiamTop then track the bar nearest twRTp, and xLw and
                ' DiamLow the bar nearest twLTp.
                Dim DiamTop As Double
                Dim DiamLow As Double
                Dim xTop As Double = 100000000
                For i = 0 To Rebars.MainRebarDiameters.Count - 1
                    If Rebars.MainRebarTypes(i) <> clsUIConcreteMember.RebarType.enTop And _
                    Rebars.MainRebarTypes(i) <> clsUIConcreteMember.RebarType.enSide Then
                        ' Only bars that are neither enTop nor enSide compete, and each third
                        ' point keeps the nearest one by Y.
                        If Math.Abs(Rebars.MainRebarY(i) - twLTp) < Math.Abs(xLw - twLTp) Then
                            xLw = Rebars.MainRebarY(i)
                            DiamLow = Rebars.MainRebarDiameters(i)
                        End If
                        If Math.Abs(Rebars.MainRebarY(i) - twRTp) < Math.Abs(xTop - twRTp) Then
                            xTop = Rebars.MainRebarY(i)
                            DiamTop = Rebars.MainRebarDiameters(i)
                        End If
                    End If
                Next
                Dim xTopPx As Integer
                Dim xLwPx As Integer
                ' If no bar qualified, the inner legs go at 2/3 and 1/3 of the span from wtL to
                ' wtR. Otherwise the right leg sits just past the right face of its bar and the
                ' left leg just past the left face of its bar, each offset by bar radius plus half
                ' a link.
                If xTop = 100000000 Then
                    xTopPx = CInt(wtL + (wtR - wtL) * (2 / 3))
                Else
                    xTopPx = CInt((xTop + DiamTop * 0.5 + Rebars.ShearRebarDiameter * 0.5) * AvgScale + yLoc)
                End If
                If xLw = 100000000 Then
                    xLwPx = CInt(wtL + (wtR - wtL) * (1 / 3))
                Else
                    xLwPx = CInt((xLw - DiamLow * 0.5 - Rebars.ShearRebarDiameter * 0.5) * AvgScale + yLoc)
                End If
                'Top lines
                If TLoc = True Then
                    ' When the outline was cut at the left margin, the corners lie off the image.
                    ' The links are then shown as two horizontal bands across the whole drawable
                    ' width at mTop and mBot instead of a closed loop.
                    Dim objLine3 = MyView.AddLine(New clsPoint2D(AxisOffset, mTop), New clsPoint2D(Width - AxisOffset, mTop))
                    With objLine3
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    Dim objLine4 = MyView.AddLine(New clsPoint2D(AxisOffset, mBot), New clsPoint2D(Width - AxisOffset, mBot))
                    With objLine4
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                Else
                    'top left corner
                    Dim TLC = MyView.AddArc(New clsPoint2D(wtL + UpLinkRadius, mTop - UpLinkRadius), UpLinkRadius, UpLinkRadius, 180, 135)
                    With TLC
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    ' Each corner of the closed link is an arc centred one radius in from the
                    ' corner, so the straight legs meet the arcs where they end. A second arc
                    ' about the top-left centre, with other angle arguments, completes the bend
                    ' where the hook leaves.
                    Dim TLC2 = MyView.AddArc(New clsPoint2D(wtL + UpLinkRadius, mTop - UpLinkRadius), UpLinkRadius, UpLinkRadius, 135, 45)
                    With TLC2
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    ' Each hook leg starts on the corner circle at a 45° point (centre ± R/√2 in
                    ' both directions) and runs 3R in x and 3R in y. The two legs are therefore
                    ' parallel and about 4.24R long. With R = 14 px the offset R/√2 is about 9.9
                    ' px.
                    Dim Xhk1 = MyView.AddLine(New clsPoint2D(wtL + UpLinkRadius + (UpLinkRadius / Math.Sqrt(2.0)), mTop - (UpLinkRadius - UpLinkRadius / Math.Sqrt(2.0))), New clsPoint2D(wtL + UpLinkRadius + UpLinkRadius / Math.Sqrt(2.0) + (UpLinkRadius * 3), mTop - (UpLinkRadius - UpLinkRadius / Math.Sqrt(2.0)) - 3 * UpLinkRadius))
                    With Xhk1
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    Dim Xhk2 = MyView.AddLine(New clsPoint2D(wtL + (UpLinkRadius - UpLinkRadius / Math.Sqrt(2.0)), mTop - UpLinkRadius / Math.Sqrt(2.0) - UpLinkRadius), New clsPoint2D(wtL + (UpLinkRadius - UpLinkRadius / Math.Sqrt(2.0)) + 3 * UpLinkRadius, mTop - UpLinkRadius / Math.Sqrt(2.0) - 3 * UpLinkRadius - UpLinkRadius))
                    With Xhk2
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    'top right corner
                    Dim BLC = MyView.AddArc(New clsPoint2D(wtR - UpLinkRadius, mTop - UpLinkRadius), UpLinkRadius, UpLinkRadius, 270, 90)
                    With BLC
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    ' Top right uses the upper radius, while both bottom corners use the lower
                    ' radius.
                    Dim BRC = MyView.AddArc(New clsPoint2D(wtR - LwLinkRadius, mBot + LwLinkRadius), LwLinkRadius, LwLinkRadius, 0, 90)
                    With BRC
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    Dim BLB = MyView.AddArc(New clsPoint2D(wtL + LwLinkRadius, mBot + LwLinkRadius), LwLinkRadius, LwLinkRadius, 90, 90)
                    With BLB
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    'connecting lines
                    Dim objLine = MyView.AddLine(New clsPoint2D(wtL + UpLinkRadius, mTop), New clsPoint2D(wtR - UpLinkRadius, mTop))
                    With objLine
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    ' Horizontal legs at mTop and mBot run between the bend ends. Vertical legs at
                    ' wtL and wtR run from mTop − upper radius to mBot + lower radius.
                    Dim objLine2 = MyView.AddLine(New clsPoint2D(wtR, mTop - UpLinkRadius), New clsPoint2D(wtR, mBot + LwLinkRadius))
                    With objLine2
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    Dim objLine3 = MyView.AddLine(New clsPoint2D(wtR - LwLinkRadius, mBot), New clsPoint2D(wtL + LwLinkRadius, mBot))
                    With objLine3
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With
                    Dim objLine4 = MyView.AddLine(New clsPoint2D(wtL, mBot + LwLinkRadius), New clsPoint2D(wtL, mTop - UpLinkRadius))
                    With objLine4
                        .Color = Color.Black
                        .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                        .ScaleWidth = False
                    End With

                    'inner links
                    If Rebars.ShearRebarQuantity = 4 Then
                        ' With four link legs, an inner link is added. Its vertical legs stand at
                        ' xTopPx and xLwPx, with bends at top and bottom sized like the outer
                        ' corners.
                        Dim TRC = MyView.AddArc(New clsPoint2D(xTopPx - UpLinkRadius, mTop - UpLinkRadius), UpLinkRadius, UpLinkRadius, 270, 90)
                        With TRC
                            .Color = Color.Black
                            .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                            .ScaleWidth = False
                        End With
                        Dim objLine5 = MyView.AddLine(New clsPoint2D(xTopPx, mTop - UpLinkRadius), New clsPoint2D(xTopPx, mBot + LwLinkRadius))
                        With objLine5
                            .Color = Color.Black
                            .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                            .ScaleWidth = False
                        End With
                        Dim BTR = MyView.AddArc(New clsPoint2D(xTopPx - LwLinkRadius, mBot + LwLinkRadius), LwLinkRadius, LwLinkRadius, 0, 90)
                        With BTR
                            .Color = Color.Black
                            .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                            .ScaleWidth = False
                        End With
                        Dim TLC3 = MyView.AddArc(New clsPoint2D(xLwPx + UpLinkRadius, mTop - UpLinkRadius), UpLinkRadius, UpLinkRadius, 180, 90)
                        With TLC3
                            .Color = Color.Black
                            .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                            .ScaleWidth = False
                        End With
                        Dim objLine6 = MyView.AddLine(New clsPoint2D(xLwPx, mTop - UpLinkRadius), New clsPoint2D(xLwPx, mBot + LwLinkRadius))
                        With objLine6
                            .Color = Color.Black
                            .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                            .ScaleWidth = False
                        End With
                        Dim BLT = MyView.AddArc(New clsPoint2D(xLwPx + LwLinkRadius, mBot + LwLinkRadius), LwLinkRadius, LwLinkRadius, 90, 90)
                        With BLT
                            .Color = Color.Black
                            .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                            .ScaleWidth = False
                        End With
                        'right side hook
                        Dim RTC = MyView.AddArc(New clsPoint2D(wtR - UpLinkRadius, mTop - UpLinkRadius), UpLinkRadius, UpLinkRadius, 225, 180)
                        With RTC
                            .Color = Color.Black
                            .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                            .ScaleWidth = False
                        End With
                        ' The top-right hook mirrors the top-left one in x. It starts at the same
                        ' 45° points and its legs run 3R toward the left.
                        Dim Xhk1a = MyView.AddLine(New clsPoint2D(wtR - (UpLinkRadius - UpLinkRadius / Math.Sqrt(2.0)), mTop - UpLinkRadius / Math.Sqrt(2.0) - UpLinkRadius), New clsPoint2D(wtR - (UpLinkRadius - UpLinkRadius / Math.Sqrt(2.0)) - 3 * UpLinkRadius, mTop - UpLinkRadius / Math.Sqrt(2.0) - 3 * UpLinkRadius - UpLinkRadius))
                        With Xhk1a
                            .Color = Color.Black
                            .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                            .ScaleWidth = False
                        End With
                        Dim Xhk2a = MyView.AddLine(New clsPoint2D(wtR - UpLinkRadius - UpLinkRadius / Math.Sqrt(2.0), mTop - (UpLinkRadius - UpLinkRadius / Math.Sqrt(2.0))), New clsPoint2D(wtR - UpLinkRadius - UpLinkRadius / Math.Sqrt(2.0) - 3 * UpLinkRadius, mTop - (UpLinkRadius - UpLinkRadius / Math.Sqrt(2.0)) - 3 * UpLinkRadius))
                        With Xhk2a
                            .Color = Color.Black
                            .LineWidth = Rebars.ShearRebarDiameter * AvgScale
                            .ScaleWidth = False
                        End With
                    End If
                End If
            End If
        End If

        'DRAW NEUTRAL AXIS LINE
        If Me.DrawNA AndAlso Math.Abs(ZNa) < 0.7 * Math.Sqrt((Section.h ^ 2) + (Section.w ^ 2)) Then
            'Calculate the line radius
            Dim p1 As New clsPoint2D
            Dim p2 As New clsPoint2D
            Dim r As Double
            ' Drawn only when |ZNa| is below 0.7 times the section diagonal (≈0.47 for w = 0.3, h
            ' = 0.6). The segment has half-length r = 0.75×max(w, h), is centred ZNa along
            ' direction Alpha + π/2 from the origin, and runs along Alpha.
            If Section.w > Section.h Then
                r = Section.w * 1.5 / 2
            Else
                r = Section.h * 1.5 / 2
            End If
            p1.x = (ZNa * Math.Cos(Alpha + Math.PI / 2) - r * Math.Cos(Alpha)) * AvgScale + yLoc
            p1.y = (ZNa * Math.Sin(Alpha + Math.PI / 2) - r * Math.Sin(Alpha)) * AvgScale + zLoc
            p2.x = (ZNa * Math.Cos(Alpha + Math.PI / 2) + r * Math.Cos(Alpha)) * AvgScale + yLoc
            p2.y = (ZNa * Math.Sin(Alpha + Math.PI / 2) + r * Math.Sin(Alpha)) * AvgScale + zLoc
            ' The clipped part is drawn thin as a centre line, with type scale 50 and no
            ' arrowheads.
            Dim clipped = clsMath.ClipLineSegmentTo2DRectangle(p1, p2, FarPoint, Origin)
            If clipped IsNot Nothing Then
                Dim NaLine = MyView.AddLine(clipped(0), clipped(1))
                With NaLine
                    .Color = Color.Black
                    .LineWidth = HbWidth
                    .LeaderStart = False
                    .LeaderEnd = False
                    .ScaleWidth = False
                    Dim ltype As New clsLineType
                    ltype.LineTypeScale = 50
                    ltype.LineType = clsLineType.LineTypes.Center
                    .LineType = ltype
                End With
            End If
        End If

        ' The collected entities are drawn onto the bitmap only here, through its Graphics object,
        ' and the result is saved to FilePath as a PNG.
        MyView.ZoomAll(Width, Height)
        MyView.DrawGraphics(MyGraphics)
        bm.Save(FilePath, System.Drawing.Imaging.ImageFormat.Png)
        
    Catch ex As Exception

    End Try
End Sub


End Class
