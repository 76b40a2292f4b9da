' Resets a timber member's usage ratios and displacement results, draws a displacement diagram
' into a bitmap, and writes that bitmap to disk. ClearUsageRatios sizes the per-point displacement
' arrays to the force points of the first beam result and zeroes the three-entry maxima.
' DrawDisplacementDiagram later reads those same arrays and maxima, so they must be filled between
' the two calls. The drawing routine keeps its bitmap in DisplacementDiagram, and
' SaveDisplacementDiagram writes it as PNG and then releases it, so each save needs a fresh draw
' first.
Option Explicit On
Imports System.Math
Imports System.Drawing
Imports ZenneVan
Imports JigiFileIO

Partial Public Class TimberMember

    ''' <summary>
    ''' Puts all per-member check results back to a blank state before a new evaluation.
    ''' Beam.Results(0) must exist, because the array sizes are taken from its force points; with no
    ''' results this throws.
    ''' </summary>
    Private Sub ClearUsageRatios()
        Dim EndPoint As Integer
        ' Upper bound rather than count, so each array has exactly one slot per force point. For
        ' example, 11 force points give EndPoint 10 and indices 0 to 10.
        EndPoint = Beam.Results(0).ForcePoints.Count - 1
        ReDim URshearZ(EndPoint)
        ReDim URshearY(EndPoint)
        ReDim URY(EndPoint)
        ReDim URZ(EndPoint)
        ReDim URBiAxial(EndPoint)
        ReDim URBuckling(EndPoint)
        ReDim URNormalforce(EndPoint)
        ReDim URLateralTorsionalBuckling(EndPoint)
        ' Sized by the number of beam results, not force points, so its indexing is per result
        ' rather than per position along the member.
        ReDim MaxNormalForce(Beam.Results.Count)

        ' These displacement arrays hold one value per force point for local (Z, Y) and G-prefixed
        ' (GZ, GY) directions, each in Ch, Fr and QP variants. DrawDisplacementDiagram indexes
        ' them with the same force point indices.
        ReDim DisplacementZCh(EndPoint)
        ReDim DisplacementZFr(EndPoint)
        ReDim DisplacementZQP(EndPoint)
        ReDim DisplacementYCh(EndPoint)
        ReDim DisplacementYFr(EndPoint)
        ReDim DisplacementYQP(EndPoint)
        ReDim DisplacementGZCh(EndPoint)
        ReDim DisplacementGZFr(EndPoint)
        ReDim DisplacementGZQP(EndPoint)
        ReDim DisplacementGYCh(EndPoint)
        ReDim DisplacementGYFr(EndPoint)
        ReDim DisplacementGYQP(EndPoint)
        ' ReDim without Preserve already creates new zero-filled arrays, so this loop leaves the
        ' values at zero either way.
        For i = 0 To URshearZ.GetUpperBound(0)
            URshearZ(i) = 0
            URshearY(i) = 0
            URY(i) = 0
            URZ(i) = 0
            URBiAxial(i) = 0
            URBuckling(i) = 0
            URNormalforce(i) = 0
        Next
        MaxURYValue = 0
        MaxURZValue = 0
        MaxURBiAxialValue = 0
        MaxURNormalForceValue = 0
        MaxURBucklingValue = 0
        URVibration = 0
        URVibrationDeflection = 0
        URVibrationFrequency = 0
        URBearing = 0
        MaxURLateralTorsionalBucklingValue = 0
        MaxURShearZValue = 0
        MaxURShearYValue = 0
        MaxURYValue = 0
        MaxURZValue = 0
        ' Empties the bearing check list so results from a previous run are not mixed with the new
        ' ones.
        BearingChecks.Clear()
        URDisplacementZ = 0
        URDisplacementY = 0
        ' Limit type 1 means no limit (0), type 2 derives the limit in mm from length divided by a
        ' divisor, and type 3 takes a fixed value. For example, a 5 m beam with divisor 300 gives
        ' 5000 / 300 = 16.67 mm. Any other type value leaves the previous limit untouched.
        If Beam.DisplacementLimitZLocalType = 1 Then DisplacementLimitZLocal = 0
        If Beam.DisplacementLimitZLocalType = 2 Then DisplacementLimitZLocal = (Beam.Length * 1000) / Beam.DisplacementLimitZLocalDiv
        If Beam.DisplacementLimitZLocalType = 3 Then DisplacementLimitZLocal = Beam.DisplacementLimitZLocalValue

        If Beam.DisplacementLimitZGlobalType = 1 Then DisplacementLimitZGlobal = 0
        If Beam.DisplacementLimitZGlobalType = 2 Then DisplacementLimitZGlobal = (Beam.Length * 1000) / Beam.DisplacementLimitZGlobalDiv
        If Beam.DisplacementLimitZGlobalType = 3 Then DisplacementLimitZGlobal = Beam.DisplacementLimitZGlobalValue

        If Beam.DisplacementLimitYLocalType = 1 Then DisplacementLimitYLocal = 0
        If Beam.DisplacementLimitYLocalType = 2 Then DisplacementLimitYLocal = (Beam.Length * 1000) / Beam.DisplacementLimitYLocalDiv
        If Beam.DisplacementLimitYLocalType = 3 Then DisplacementLimitYLocal = Beam.DisplacementLimitYLocalValue

        If Beam.DisplacementLimitYGlobalType = 1 Then DisplacementLimitYGlobal = 0
        If Beam.DisplacementLimitYGlobalType = 2 Then DisplacementLimitYGlobal = (Beam.Length * 1000) / Beam.DisplacementLimitYGlobalDiv
        If Beam.DisplacementLimitYGlobalType = 3 Then DisplacementLimitYGlobal = Beam.DisplacementLimitYGlobalValue


        ' Only indices 1 to 3 are reset, matching the three entries DrawDisplacementDiagram
        ' compares. Index 0 is not touched here.
        For i = 1 To 3
            DisplacementYMax(i) = 0
            DisplacementYMaxCombination(i) = 0
            DisplacementYMaxPoint(i) = 0
            DisplacementZMax(i) = 0
            DisplacementZMaxCombination(i) = 0
            DisplacementZMaxPoint(i) = 0
            DisplacementGYMax(i) = 0
            DisplacementGYMaxCombination(i) = 0
            DisplacementGYMaxPoint(i) = 0
            DisplacementGZMax(i) = 0
            DisplacementGZMaxCombination(i) = 0
            DisplacementGZMaxPoint(i) = 0
        Next

    End Sub

    ''' <summary>
    ''' Builds the diagram for axis "z" or "y", using local values when DrawLocal is True and the
    ''' G-prefixed arrays otherwise. It plots the Ch, Fr and QP curves along the member, with a
    ''' framed axis, tick labels and a legend. Any exception is swallowed, and DisplacementDiagram
    ''' then keeps its previous bitmap.
    ''' </summary>
    Public Sub DrawDisplacementDiagram(ByVal axis As String, ByVal DrawLocal As Boolean)
        Try

            Dim handleMaxValue As Double
            Dim maxValue As Double
            Dim memberLength As Double
            Dim scale As Double

            ' Member length converted to mm, so x coordinates match the force point positions,
            ' which are also scaled by 1000.
            memberLength = Me.BeamLenght * 1000
            handleMaxValue = 0

            Dim sz_Line As Integer = 3
            Dim sz_text As Integer = 36

            ' Fixed 2200 x 900 canvas; ZoomAll at the end fits the drawn model to this size.
            Dim bmp As New Bitmap(2200, 900)
            Using g As Graphics = Graphics.FromImage(bmp)

            Using rectPen As New Pen(Color.White)
                g.DrawRectangle(rectPen, New Rectangle(0, 900, 2200, 900))
            End Using
            Dim view As New LanlaRa.View2D
            view.PicHeight = 900
            view.PicWidth = 2200
            view.BackColor = Color.White

            'Find Max deflection value
            If axis = "z" Then
                If DrawLocal = True Then
                    maxValue = Math.Abs(Me.DisplacementZMax(1))
                    If maxValue < Math.Abs(Me.DisplacementZMax(2)) Then maxValue = Math.Abs(Me.DisplacementZMax(2))
                    If maxValue < Math.Abs(Me.DisplacementZMax(3)) Then maxValue = Math.Abs(Me.DisplacementZMax(3))
                Else
                    maxValue = Math.Abs(Me.DisplacementGZMax(1))
                    If maxValue < Math.Abs(Me.DisplacementGZMax(2)) Then maxValue = Math.Abs(Me.DisplacementGZMax(2))
                    If maxValue < Math.Abs(Me.DisplacementGZMax(3)) Then maxValue = Math.Abs(Me.DisplacementGZMax(3))
                End If
                ' The scale maps the largest displacement to 30% of the member length, so the
                ' curves stay visible relative to the length axis. For example, a 4000 mm member
                ' with maxValue 12 gives scale 100 and handleMaxValue 1200.
                If maxValue > 0.1 Then
                    scale = memberLength * 0.3 / maxValue
                    handleMaxValue = maxValue * scale
                End If
                ' Values of 0.1 or less use 0.1 as the reference, so tiny or zero displacements
                ' avoid a division by zero or a huge scale. With 4000 mm, scale becomes 12000 and
                ' handleMaxValue is again 1200.
                If maxValue <= 0.1 Then
                    scale = memberLength * 0.3 / 0.1
                    handleMaxValue = 0.1 * scale
                End If


            End If
            If axis = "y" Then
                If DrawLocal = True Then
                    maxValue = Math.Abs(Me.DisplacementYMax(1))
                    If maxValue < Math.Abs(Me.DisplacementYMax(2)) Then maxValue = Math.Abs(Me.DisplacementYMax(2))
                    If maxValue < Math.Abs(Me.DisplacementYMax(3)) Then maxValue = Math.Abs(Me.DisplacementYMax(3))
                Else
                    maxValue = Math.Abs(Me.DisplacementGYMax(1))
                    If maxValue < Math.Abs(Me.DisplacementGYMax(2)) Then maxValue = Math.Abs(Me.DisplacementGYMax(2))
                    If maxValue < Math.Abs(Me.DisplacementGYMax(3)) Then maxValue = Math.Abs(Me.DisplacementGYMax(3))
                End If
                If maxValue > 0.1 Then
                    scale = memberLength * 0.3 / maxValue
                    handleMaxValue = maxValue * scale

                End If
                If maxValue <= 0.1 Then
                    scale = memberLength * 0.3 / 0.1
                    handleMaxValue = 0.1 * scale
                End If


            End If

            Dim xpos1 As Double
            Dim xpos2 As Double
            ' Draws one segment between each pair of neighbouring force points, so N points give
            ' N-1 segments per curve. With fewer than two points nothing is plotted.
            For i = 0 To Me.Beam.Results(0).ForcePoints.Count - 2
                xpos1 = Me.Beam.Results(0).ForcePoints(i).Position * 1000
                xpos2 = Me.Beam.Results(0).ForcePoints(i + 1).Position * 1000

                Dim l1 As LanlaRa.clsLine
                Dim l2 As LanlaRa.clsLine
                Dim l3 As LanlaRa.clsLine
                ' If axis is neither "z" nor "y", l1 stays Nothing, and setting its colour throws
                ' into the silent catch below.
                If DrawLocal = True Then
                    If axis = "z" Then
                        l1 = view.AddLine(New clsPoint2D(xpos1, DisplacementZCh(i) * scale), New clsPoint2D(xpos2, DisplacementZCh(i + 1) * scale))
                    End If
                    If axis = "y" Then
                        l1 = view.AddLine(New clsPoint2D(xpos1, DisplacementYCh(i) * scale), New clsPoint2D(xpos2, DisplacementYCh(i + 1) * scale))
                    End If
                Else
                    If axis = "z" Then
                        l1 = view.AddLine(New clsPoint2D(xpos1, DisplacementGZCh(i) * scale), New clsPoint2D(xpos2, DisplacementGZCh(i + 1) * scale))
                    End If
                    If axis = "y" Then
                        l1 = view.AddLine(New clsPoint2D(xpos1, DisplacementGYCh(i) * scale), New clsPoint2D(xpos2, DisplacementGYCh(i + 1) * scale))
                    End If
                End If
                ' The three curves differ only in line width (1.4, 0.9 and 0.6 times sz_Line). The
                ' legend lines further down reuse the same widths so each curve can be matched to
                ' its label. ScaleWidth False keeps widths fixed in pixels when zooming.
                l1.Color = Color.Black
                l1.LineWidth = sz_Line * 1.4
                l1.ScaleWidth = False

                If DrawLocal = True Then
                    If axis = "z" Then
                        l2 = view.AddLine(New clsPoint2D(xpos1, DisplacementZFr(i) * scale), New clsPoint2D(xpos2, DisplacementZFr(i + 1) * scale))
                    End If
                    If axis = "y" Then
                        l2 = view.AddLine(New clsPoint2D(xpos1, DisplacementYFr(i) * scale), New clsPoint2D(xpos2, DisplacementYFr(i + 1) * scale))
                    End If
                Else
                    If axis = "z" Then
                        l2 = view.AddLine(New clsPoint2D(xpos1, DisplacementGZFr(i) * scale), New clsPoint2D(xpos2, DisplacementGZFr(i + 1) * scale))
                    End If
                    If axis = "y" Then
                        l2 = view.AddLine(New clsPoint2D(xpos1, DisplacementGYFr(i) * scale), New clsPoint2D(xpos2, DisplacementGYFr(i + 1) * scale))
                    End If
                End If
                l2.Color = Color.Black
                l2.LineWidth = sz_Line * 0.9
                l2.ScaleWidth = False

                If DrawLocal = True Then
                    If axis = "z" Then
                        l3 = view.AddLine(New clsPoint2D(xpos1, DisplacementZQP(i) * scale), New clsPoint2D(xpos2, DisplacementZQP(i + 1) * scale))
                    End If
                    If axis = "y" Then
                        l3 = view.AddLine(New clsPoint2D(xpos1, DisplacementYQP(i) * scale), New clsPoint2D(xpos2, DisplacementYQP(i + 1) * scale))
                    End If
                Else
                    If axis = "z" Then
                        l3 = view.AddLine(New clsPoint2D(xpos1, DisplacementGZQP(i) * scale), New clsPoint2D(xpos2, DisplacementGZQP(i + 1) * scale))
                    End If
                    If axis = "y" Then
                        l3 = view.AddLine(New clsPoint2D(xpos1, DisplacementGYQP(i) * scale), New clsPoint2D(xpos2, DisplacementGYQP(i + 1) * scale))
                    End If
                End If
                l3.Color = Color.Black
                l3.LineWidth = sz_Line * 0.6
                l3.ScaleWidth = False

            Next

            Dim r1 As LanlaRa.clsRectangle
            ' The frame extends 10% beyond the scaled maximum on both sides of zero, so the peak
            ' curve never touches the border.
            r1 = view.AddRectangle(New clsPoint2D(0, -handleMaxValue * 1.1), _
                                   New clsPoint2D(memberLength, handleMaxValue * 1.1))
            r1.Color = Color.Black
            r1.LineWidth = sz_Line
            r1.ScaleWidth = False
            r1.Fill = False

            Dim l0 As LanlaRa.clsLine
            Dim xPost As Double

            ' Tick labels sit 18% of the member length to the left of the frame, and tick marks
            ' reach 3% to the left.
            xPost = -memberLength * 0.18

            l0 = view.AddLine(New clsPoint2D(0, handleMaxValue * 1.1), _
                              New clsPoint2D(-memberLength * 0.03, handleMaxValue * 1.1))
            l0.Color = Color.Black
            l0.LineWidth = sz_Line
            l0.ScaleWidth = False

            Dim t0 As LanlaRa.clsText
            ' Dividing by scale converts the frame height back to mm, so the label reads 1.1 times
            ' the reference value. For example, maxValue 12 gives a label of 13.2, and the half
            ' tick gives 6.6.
            t0 = view.AddText(String.Format("{0:0.0}", handleMaxValue * 1.1 / scale), New clsPoint2D(xPost, handleMaxValue * 1.1))
            t0.Color = Color.Black
            t0.FontName = "Times New Roman"
            t0.FontSize = sz_text

            Dim l1pos As LanlaRa.clsLine
            l1pos = view.AddLine(New clsPoint2D(0, handleMaxValue * 1.1 * 0.5), _
                                 New clsPoint2D(-memberLength * 0.03, handleMaxValue * 1.1 * 0.5))
            l1pos.Color = Color.Black
            l1pos.LineWidth = sz_Line
            l1pos.ScaleWidth = False

            Dim t1 As LanlaRa.clsText
            t1 = view.AddText(String.Format("{0:0.0}", handleMaxValue * 1.1 * 0.5 / scale), New clsPoint2D(xPost, handleMaxValue * 1.1 * 0.5))
            t1.Color = Color.Black
            t1.FontName = "Times New Roman"
            t1.FontSize = sz_text

            Dim l0Neg As LanlaRa.clsLine
            l0Neg = view.AddLine(New clsPoint2D(0, -handleMaxValue * 1.1), _
                                 New clsPoint2D(-memberLength * 0.03, -handleMaxValue * 1.1))
            l0Neg.Color = Color.Black
            l0Neg.LineWidth = sz_Line
            l0Neg.ScaleWidth = False

            Dim t0Neg As LanlaRa.clsText
            ' Negative side mirrors the positive ticks, giving symmetric labels such as -13.2 and
            ' -6.6.
            t0Neg = view.AddText(String.Format("{0:0.0}", -handleMaxValue * 1.1 / scale), New clsPoint2D(xPost, -handleMaxValue * 1.1))
            t0Neg.Color = Color.Black
            t0Neg.FontName = "Times New Roman"
            t0Neg.FontSize = sz_text

            Dim l1Neg As LanlaRa.clsLine
            l1Neg = view.AddLine(New clsPoint2D(0, -handleMaxValue * 1.1 * 0.5), _
                                 New clsPoint2D(-memberLength * 0.03, -handleMaxValue * 1.1 * 0.5))
            l1Neg.Color = Color.Black
            l1Neg.LineWidth = sz_Line
            l1Neg.ScaleWidth = False

            Dim t1Neg As LanlaRa.clsText
            t1Neg = view.AddText(String.Format("{0:0.0}", -handleMaxValue * 1.1 * 0.5 / scale), New clsPoint2D(xPost, -handleMaxValue * 1.1 * 0.5))
            t1Neg.Color = Color.Black
            t1Neg.FontName = "Times New Roman"
            t1Neg.FontSize = sz_text

            Dim l2zero As LanlaRa.clsLine
            ' The zero line spans the full member length and is drawn thinner than the frame.
            l2zero = view.AddLine(New clsPoint2D(0, 0), _
                                  New clsPoint2D(memberLength, 0))
            l2zero.Color = Color.Black
            l2zero.LineWidth = sz_Line * 0.5
            l2zero.ScaleWidth = False

            Dim t2zero As LanlaRa.clsText
            t2zero = view.AddText("0", New clsPoint2D(xPost, 0))
            t2zero.Color = Color.Black
            t2zero.FontName = "Times New Roman"
            t2zero.FontSize = sz_text

            Dim l2Tick As LanlaRa.clsLine
            l2Tick = view.AddLine(New clsPoint2D(0, 0), _
                                  New clsPoint2D(-memberLength * 0.03, 0))
            l2Tick.Color = Color.Black
            l2Tick.LineWidth = sz_Line
            l2Tick.ScaleWidth = False

            Dim t12 As LanlaRa.clsText
            ' Vertical axis title, rotated -90 degrees and placed further left than the tick
            ' labels so the two do not overlap.
            t12 = view.AddText("δ (mm)", New clsPoint2D(-memberLength * 0.3, -handleMaxValue * 0.1))
            t12.Color = Color.Black
            t12.FontName = "Times New Roman"
            t12.FontSize = sz_text
            t12.RotationAngle = -90

            Dim t13 As LanlaRa.clsText
            ' Length label below the frame, centred at half the member length.
            t13 = view.AddText("l", New clsPoint2D(memberLength * 0.5, -handleMaxValue * 1.2))
            t13.Color = Color.Black
            t13.FontName = "Times New Roman"
            t13.FontSize = sz_text

            Dim t16 As LanlaRa.clsText
            ' Legend to the right of the frame, between 1.1 and 1.25 times the member length. The
            ' three entries are stacked at +0.2, 0 and -0.2 of handleMaxValue, and their widths
            ' match the curves drawn above.
            t16 = view.AddText("δc", New clsPoint2D(memberLength * 1.26, handleMaxValue * 0.2))
            t16.Color = Color.Black
            t16.FontName = "Times New Roman"
            t16.FontSize = sz_text
            Dim l16 As LanlaRa.clsLine
            l16 = view.AddLine(New clsPoint2D(memberLength * 1.1, handleMaxValue * 0.2), _
                               New clsPoint2D(memberLength * 1.25, handleMaxValue * 0.2))
            l16.Color = Color.Black
            l16.LineWidth = sz_Line * 1.4
            l16.ScaleWidth = False

            Dim t17 As LanlaRa.clsText
            t17 = view.AddText("δf", New clsPoint2D(memberLength * 1.26, 0))
            t17.Color = Color.Black
            t17.FontName = "Times New Roman"
            t17.FontSize = sz_text
            Dim l17 As LanlaRa.clsLine
            l17 = view.AddLine(New clsPoint2D(memberLength * 1.1, 0), _
                               New clsPoint2D(memberLength * 1.25, 0))
            l17.Color = Color.Black
            l17.LineWidth = sz_Line * 0.9
            l17.ScaleWidth = False

            Dim t18 As LanlaRa.clsText
            t18 = view.AddText("δq", New clsPoint2D(memberLength * 1.26, -handleMaxValue * 0.2))
            t18.Color = Color.Black
            t18.FontName = "Times New Roman"
            t18.FontSize = sz_text
            Dim l18 As LanlaRa.clsLine
            l18 = view.AddLine(New clsPoint2D(memberLength * 1.1, -handleMaxValue * 0.2), _
                               New clsPoint2D(memberLength * 1.25, -handleMaxValue * 0.2))
            l18.Color = Color.Black
            l18.LineWidth = sz_Line * 0.6
            l18.ScaleWidth = False

            ' Fits all added objects into the bitmap size before rendering onto the bitmap's
            ' Graphics.
            view.ZoomAll(2200, 900)
            view.DrawGraphics(g)
            ' The old bitmap is disposed before the new one replaces it, so its image memory is
            ' freed before the reference is lost.
            If Me.DisplacementDiagram IsNot Nothing Then Me.DisplacementDiagram.Dispose()
            Me.DisplacementDiagram = bmp
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the current diagram as PNG, then disposes it and clears the field. A second call
    ''' without a new DrawDisplacementDiagram therefore writes nothing. With no diagram present,
    ''' nothing happens.
    ''' </summary>
    Public Sub SaveDisplacementDiagram(sFilePath As String)
        If Me.DisplacementDiagram IsNot Nothing Then
            Me.DisplacementDiagram.Save(sFilePath, Imaging.ImageFormat.Png)
            Me.DisplacementDiagram.Dispose()
            Me.DisplacementDiagram = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Public field holder for one bearing check, with a position, load, bearing length, name,
    ''' usage ratio, orientation flag, combination number and the distances to neighbouring
    ''' bearings. It has no logic or validation.
    ''' </summary>
    Public Class BearingCheck
        Public XCoordinate As Double
        Public ConcentratedLoad As Double
        Public BearingLenght As Double
        Public CheckName As String
        Public UR As Double
        Public Vertical As Boolean
        Public Combination As Integer
        Public PreviousBearingDistance As Double
        Public NextBearingDistance As Double
    End Class

    ''' <summary>
    ''' Value type pairing a load with its coefficient, a self-weight flag, a Psi2 factor and a
    ''' world Z component. Being a structure, it is copied on assignment.
    ''' </summary>
    Structure LoadInformation
        Public Load As JalmeTra.clsLoad
        Public LoadCoeff As Double
        Public SelfWeight As Boolean
        Public Psi2 As Double
        Public LoadWorldZComponent As Double
    End Structure
    ''' <summary>
    ''' Field holder for a w value together with its lead case number, psi0 and psi2 factors, and an
    ''' index.
    ''' </summary>
    Class DefVal
        Public wValue As Double
        Public leadCaseNr As Integer
        Public psi0 As Double
        Public psi2 As Double
        Public index As Integer
    End Class
    ''' <summary>
    ''' Like DefVal, but it carries a wind case number instead of the psi factors.
    ''' </summary>
    Class DeformationValues
        Public wValue As Double
        Public leadCaseNr As Integer
        Public index As Integer
        Public windCaseNr As Integer
    End Class
End Class
