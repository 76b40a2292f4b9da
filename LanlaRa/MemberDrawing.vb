' Renders a side elevation of Beam into a PNG at FilePath. Beam length and section height are
' fitted inside the bitmap, less a margin, by taking the smaller of two scale factors. The code
' then builds, on a View2D, the outline, inner flange lines chosen by section type, height and
' length dimensions, and optionally the local axis arrows. For concrete beams it also adds
' vertical shear link lines stepped along the length. The view is zoomed to the bitmap, drawn onto
' its Graphics and saved, and any exception is caught and ignored, so the caller gets neither a
' file nor an error.
Imports ZenneVan
Imports JalmeTra
Imports System.Drawing

Public Class MemberDrawing

    ''' <summary>
    ''' Left empty, Draw returns at once and creates no bitmap.
    ''' </summary>
    Public FilePath As String = ""  '//The file where the image will be saved to disk.
    ''' <summary>
    ''' Used for the bitmap size, the view's picture size, the background rectangle and ZoomAll.
    ''' </summary>
    Public Width As Integer = 1500  '//Width of the drawing.
    Public Height As Integer = 600  '//Height of the drawing.
    ''' <summary>
    ''' Sets margins, line weights, text heights and arrow sizes, not the beam geometry, which uses
    ''' the fitted new_scale.
    ''' </summary>
    Public Scale = 25  '//The default drawing scale. The higher the value, the larger the drawing will be on screen.
    ''' <summary>
    ''' Must be set before Draw; its Section.h and Length drive the fit, and a clsBeamConcrete also
    ''' gets shear links.
    ''' </summary>
    Public Beam As clsBeam  '//The Design Checked beam.
    ''' <summary>
    ''' Also read when choosing the paper margin in Draw.
    ''' </summary>
    Public DrawAxis As Boolean = True  '//draw local x and z axes?
    Public DrawDimensions As Boolean = True  '//draw the dimensions?

    Public Sub Draw()
        Try
            If FilePath = "" Then Exit Sub
            ' The Using blocks dispose the Graphics and bitmap after saving, or when an exception
            ' leaves the block.
            Using myBitmap As New Bitmap(Width, Height)
            Using myGraphics = Graphics.FromImage(myBitmap)
            Dim myView As New View2D
            myView.PicHeight = Height
            myView.PicWidth = Width
            myView.BackColor = Color.White

            ' Assigning to Integer rounds; with Scale 25 this gives 3, and half of that, 1.5,
            ' rounds to 2.
            Dim scLineweight As Integer = Scale * 0.12
            Dim scLineweight2 As Integer = scLineweight * 0.5

            Dim basePaperMargin = Scale * 3
            ' The narrow margin applies only when both flags are off; Scale 25 gives 75 normally
            ' and 10 here.
            If DrawAxis = False And DrawDimensions = False Then
                basePaperMargin = Scale * 0.4
            End If

            ' Pixels per unit in each direction; the smaller is kept so the beam fits both ways.
            ' Width 1500, Height 600, margin 75, h 0.5, Length 6 give 900 and 225, so 225 is used.
            Dim scale_height = (Height - 2 * basePaperMargin) / Beam.Section.h
            Dim scale_length = (Width - 2 * basePaperMargin) / Beam.Length
            Dim new_scale As Double

            If scale_length >= scale_height Then
                new_scale = scale_height
            Else
                new_scale = scale_length
            End If

            ' White filled rectangle over the full Width by Height area.
            Dim myrectangle = myView.AddRectangle(New clsPoint2D(0, 0), New clsPoint2D(Width, Height))
            myrectangle.Color = Color.White
            myrectangle.LineWidth = scLineweight
            myrectangle.ScaleWidth = False
            myrectangle.Fill = True

            'Draw the section dimensions
            Dim base_x As Double = basePaperMargin
            ' Both offsets equal the margin, so the outline starts margin pixels in from the view
            ' origin.
            Dim base_z As Double = basePaperMargin

            Dim BottomLeft As New clsPoint2D()
            Dim TopLeft As New clsPoint2D()
            Dim TopRight As New clsPoint2D()
            Dim BottomRight As New clsPoint2D()
            BottomLeft.x = base_x
            BottomLeft.y = base_z
            TopLeft.x = base_x
            ' The "top" corners have the larger y, at h times new_scale above base_z; with the
            ' example numbers that is 112.5 pixels.
            TopLeft.y = base_z + Beam.Section.h * new_scale
            TopRight.x = base_x + Beam.Length * new_scale
            TopRight.y = base_z + Beam.Section.h * new_scale
            BottomRight.x = base_x + Beam.Length * new_scale
            BottomRight.y = base_z

            'Draw the web

            Dim TopLeftInner As clsPoint2D = Nothing
            Dim TopRightInner As clsPoint2D = Nothing
            Dim BottomLeftInner As clsPoint2D = Nothing
            ' Each inner pair stays Nothing unless a section type below sets it, and the Nothing
            ' checks before drawing skip it.
            Dim BottomRightInner As clsPoint2D = Nothing
            'set the points

            'set the points
            If Beam.Section.SectionType = clsSection.SectionTypes.clsIBeamAsymSectionType Or Beam.Section.SectionType = clsSection.SectionTypes.clsIBeamSymSectionType Then
                TopLeftInner = New clsPoint2D(base_x, base_z + Beam.Section.tf * new_scale)
                TopRightInner = New clsPoint2D(base_x + Beam.Length * new_scale, base_z + Beam.Section.tf * new_scale)
            End If
            ' Channels and T sections get one inner line at tf from the opposite edge, at h minus
            ' tf.
            If Beam.Section.SectionType = clsSection.SectionTypes.clsChannelSectionType Or Beam.Section.SectionType = clsSection.SectionTypes.clsTSectionType Then
                BottomLeftInner = New clsPoint2D(base_x, base_z + (Beam.Section.h - Beam.Section.tf) * new_scale)
                BottomRightInner = New clsPoint2D(base_x + Beam.Length * new_scale, base_z + (Beam.Section.h - Beam.Section.tf) * new_scale)
            End If
            ' These closed or doubled sections get both inner lines; a type matched by no branch
            ' shows only the outline.
            If Beam.Section.SectionType = clsSection.SectionTypes.clsDoubleChannelSectionType Or Beam.Section.SectionType = clsSection.SectionTypes.clsPipeSectionType Or Beam.Section.SectionType = clsSection.SectionTypes.clsTubeSectionType Or Beam.Section.SectionType = clsSection.SectionTypes.clsPerforatedStiffenedTubeSectionType Or Beam.Section.SectionType = clsSection.SectionTypes.clsDoubleAngleSectionType Or Beam.Section.SectionType = clsSection.SectionTypes.clsLatticeSectionType Or Beam.Section.SectionType = clsSection.SectionTypes.clsFilledTubeSectionType Then
                TopLeftInner = New clsPoint2D(base_x, base_z + Beam.Section.tf * new_scale)
                TopRightInner = New clsPoint2D(base_x + Beam.Length * new_scale, base_z + Beam.Section.tf * new_scale)
                BottomLeftInner = New clsPoint2D(base_x, base_z + (Beam.Section.h - Beam.Section.tf) * new_scale)
                BottomRightInner = New clsPoint2D(base_x + Beam.Length * new_scale, base_z + (Beam.Section.h - Beam.Section.tf) * new_scale)
            End If
            ' Angles and girts use the same single line at tf as I-beams.
            If Beam.Section.SectionType = clsSection.SectionTypes.clsAngleSectionType Then
                TopLeftInner = New clsPoint2D(base_x, base_z + Beam.Section.tf * new_scale)
                TopRightInner = New clsPoint2D(base_x + Beam.Length * new_scale, base_z + Beam.Section.tf * new_scale)
            End If
            If Beam.Section.SectionType = clsSection.SectionTypes.clsGirtSectionType Then
                TopLeftInner = New clsPoint2D(base_x, base_z + Beam.Section.tf * new_scale)
                TopRightInner = New clsPoint2D(base_x + Beam.Length * new_scale, base_z + Beam.Section.tf * new_scale)
            End If

            'DRAW THE BOUNDING BOX and Inner lines

            Dim myLine = myView.AddLine(BottomLeft, TopLeft)
            myLine.Color = Color.Black
            myLine.LineWidth = scLineweight
            myLine.ScaleWidth = False

            Dim myLine2 = myView.AddLine(TopLeft, TopRight)
            myLine2.Color = Color.Black
            myLine2.LineWidth = scLineweight
            myLine2.ScaleWidth = False

            Dim myLine3 = myView.AddLine(TopRight, BottomRight)
            myLine3.Color = Color.Black
            myLine3.LineWidth = scLineweight
            myLine3.ScaleWidth = False

            Dim myLine4 = myView.AddLine(BottomRight, BottomLeft)
            myLine4.Color = Color.Black
            myLine4.LineWidth = scLineweight
            myLine4.ScaleWidth = False

            ' TopRightInner is always set together with TopLeftInner, so testing only the left
            ' point is enough.
            If Not TopLeftInner Is Nothing Then
                Dim myLine5 = myView.AddLine(TopLeftInner, TopRightInner)
                myLine5.Color = Color.Black
                myLine5.LineWidth = scLineweight
                myLine5.ScaleWidth = False
            End If

            If Not BottomLeftInner Is Nothing Then
                Dim myLine6 = myView.AddLine(BottomLeftInner, BottomRightInner)
                myLine6.Color = Color.Black
                myLine6.LineWidth = scLineweight
                myLine6.ScaleWidth = False
            End If


            ' The dimension shows the value set below rather than the drawn pixel length; h is
            ' multiplied by 1000, so 0.5 shows as 500.
            Dim ld = myView.AddLinearDimension(BottomLeft, TopLeft, clsLinearDimension.DimensionDirections.Vertical, 1.5 * Scale)
            ld.TextColor = Color.Black
            ld.TextHeight = Scale
            ld.LineWidth = scLineweight2
            ld.LineColor = Color.Black
            ld.FontName = "Times New Roman"
            ld.DimensionLineExtension = Scale
            ld.DimensionValue = Beam.Section.h * 1000

            ' The negative offset places this dimension on the side opposite the vertical one's
            ' offset sign.
            Dim len = myView.AddLinearDimension(BottomLeft, BottomRight, clsLinearDimension.DimensionDirections.Horizontal, -2.5 * Scale)
            len.TextColor = Color.Black
            len.TextHeight = Scale
            len.LineWidth = scLineweight2
            len.LineColor = Color.Black
            len.FontName = "Times New Roman"
            len.DimensionLineExtension = Scale
            len.DimensionValue = Beam.Length * 1000

            If DrawAxis Then

                Dim localz As New clsPoint2D
                ' The axis origin sits half a Scale in from the left edge, at the section's enZ
                ' height above base_z.
                localz.x = base_x + 0.5 * Scale
                localz.y = base_z + Beam.Section.enZ * new_scale
                ' The x arrow runs the full drawn length plus 2 Scale beyond its start.
                Dim localx As Double = localz.x + Beam.Length * new_scale + Scale * 2


                Dim mylead2 = myView.AddLine(localz, New clsPoint2D(localx, localz.y))
                mylead2.Color = Color.Black
                mylead2.LineWidth = scLineweight2
                mylead2.LeaderStart = False
                mylead2.LeaderEnd = True
                mylead2.LeaderScale = Scale * 0.7
                mylead2.ScaleWidth = False

                Dim ltext = myView.AddText("x", New clsPoint2D(localx, localz.y + Scale * 3))
                ltext.Color = Color.Black
                ltext.FontName = "Times New Roman"
                ltext.FontSize = Scale

                ' The z arrow runs from the origin to 2 Scale past the upper edge of the outline.
                Dim mylead = myView.AddLine(localz, New clsPoint2D(localz.x, base_z + Beam.Section.h * new_scale + Scale * 2))
                mylead.Color = Color.Black
                mylead.LineWidth = scLineweight2
                mylead.LeaderStart = False
                mylead.LeaderEnd = True
                mylead.LeaderScale = Scale * 0.7
                mylead.ScaleWidth = False


                Dim ltext2 = myView.AddText("z", New clsPoint2D(localz.x + Scale * 0.5, base_z + Beam.Section.h * new_scale + Scale * 2))
                ltext2.Color = Color.Black
                ltext2.FontName = "Times New Roman"
                ltext2.FontSize = Scale

            End If

            If TypeOf Beam Is JalmeTra.clsBeamConcrete Then
                Dim rcinfo = CType(Beam, clsBeamConcrete)
                ' A zero division would never advance startLen, so links are drawn only for a
                ' positive value.
                If rcinfo.ShearRebarDivision > 0 Then
                    Dim div As Double
                    Dim shear_index As Integer = 0
                    '' Find the start and end points of where transverse rebar should be drawn.
                    Dim top As Double = base_z + rcinfo.ConcreteCover * 0.001 * new_scale
                    Dim bottom As Double = base_z + rcinfo.Section.h * new_scale - rcinfo.ConcreteCover * 0.001 * new_scale

                    Dim startLen As Double = rcinfo.ConcreteCover * 0.001
                    ' Links run from cover to Length minus cover; Length 6, cover 40, division 200
                    ' and factor 1 give links at 0.04, 0.24 and onward to 5.84, which is 30 lines.
                    Do While startLen <= Beam.Length - rcinfo.ConcreteCover * 0.001
                        Dim p1 As New clsPoint2D()
                        Dim p2 As New clsPoint2D()
                        p1.x = base_x + startLen * new_scale
                        p2.x = p1.x
                        p1.y = top
                        p2.y = bottom
                        Dim rebar As clsLine = myView.AddLine(p1, p2)
                        rebar.Color = Color.Black
                        ' The line width is the bar diameter at drawing scale; 10 times 0.001
                        ' times 225 gives 2.25 pixels.
                        rebar.LineWidth = rcinfo.ShearRebarDiameter * 0.001 * new_scale
                        rebar.ScaleWidth = False
                        'get the factor to increase the spacing for shear and torsion links if required.
                        Do While (startLen > Beam.Results(0).MomentPoints(shear_index).Position)
                            shear_index += 1
                        Loop

                        ' The spacing is scaled by the factor at that point, so a factor of 1.5
                        ' turns 0.2 into 0.3.
                        div = rcinfo.ShearRebarDivision * 0.001 * rcinfo.ShearReinforcementFactor(shear_index) 'get the division for this place - 'ignore torsion

                        startLen += div
                    Loop
                End If

            End If

            ' Zooming and drawing must happen before Save, or the PNG would hold only the blank
            ' bitmap.
            myView.ZoomAll(Width, Height)
            myView.DrawGraphics(myGraphics)
            myBitmap.Save(FilePath, System.Drawing.Imaging.ImageFormat.Png)
            End Using
            End Using

        Catch ex As Exception

        End Try

    End Sub

End Class
