' Draws two kinds of bitmap for a column footing and prepares the cross-section objects used for
' its concrete checks. The plan drawing and the per-axis pressure drawings follow the same path:
' entities are added to a View2D in model millimetres, ZoomAll fits them to the picture,
' DrawGraphics paints them onto the bitmap, and the bitmap replaces the one held in
' FootingDrawing, LoadingDrawingX or LoadingDrawingY. The Save methods read those fields, so the
' matching Draw call must come first. SetCrossSectionGeometryParameters chooses the slab X, slab Y
' or pier cross-section and points the shared CrossSection field at it. SetCrossSectionForces then
' fills in forces for that member.
Imports System.Drawing.Drawing2D
Imports JalmeTra
Imports LanlaRa
Imports ZenneVan
Imports concrete

Partial Public Class ColumnFooting

    ''' <summary>
    ''' Plan view with the origin at a footing corner; footing sizes in metres are multiplied by
    ''' 1000 to get model millimetres. The pier is centred on the footing and then shifted by
    ''' Footing.X and Footing.Y. For example, a 2.0 m length, a 0.4 m pier and X = 0.1 place the
    ''' pier between x = 1000 - 200 + 100 = 900 and x = 1300.
    ''' </summary>
    Public Sub DrawFootingDrawing()

        ' These sizes are shared by every dimension and outline below, so changing one here
        ' restyles the whole drawing.
        Dim TextScale As Integer = 36 'mm
        Dim DimensionLineWidth As Integer = 3
        Dim ObjectLineWidth As Integer = 4

        ' Picture size in pixels; ZoomAll later scales the model to fit it, so the footing's real
        ' size does not change the bitmap size.
        Dim PicWidth As Integer = 2200
        Dim PicHeight As Integer = 900

        Dim FootingDrawingBitmap As New Bitmap(PicWidth, PicHeight)
        Dim FootingDrawingGraphics As Graphics = Graphics.FromImage(FootingDrawingBitmap)
        FootingDrawingGraphics.DrawRectangle(Pens.White, New Rectangle(0, PicHeight, PicWidth, PicHeight))

        ' The view only collects entities here; nothing reaches the bitmap until DrawGraphics is
        ' called.
        Dim FootingView As New View2D
        FootingView.PicHeight = PicHeight
        FootingView.PicWidth = PicWidth
        FootingView.BackColor = Color.White

        'Footing
        Dim FenceFooting As LanlaRa.clsRectangle = FootingView.AddRectangle(New clsPoint2D(0, 0), New clsPoint2D(Footing.Lenght * 1000, Footing.Width * 1000))
        FenceFooting.Color = Color.Black
        FenceFooting.LineWidth = ObjectLineWidth * 1.5
        FenceFooting.ScaleWidth = False

        'Footing Pier
        Dim PierFooting As LanlaRa.clsRectangle = FootingView.AddRectangle(New clsPoint2D(Footing.Lenght * 1000 * 0.5 - Footing.PierLenght * 1000 * 0.5 + Footing.X * 1000, Footing.Width * 1000 * 0.5 - Footing.PierWidth * 1000 * 0.5 + Footing.Y * 1000), New clsPoint2D(Footing.Lenght * 1000 * 0.5 + Footing.PierLenght * 1000 * 0.5 + Footing.X * 1000, Footing.Width * 1000 * 0.5 + Footing.PierWidth * 1000 * 0.5 + Footing.Y * 1000))
        ' The pier rectangle's corners are the footing centre plus or minus half the pier size,
        ' plus the X or Y offset, all in millimetres.
        PierFooting.Color = Color.Black
        PierFooting.LineWidth = ObjectLineWidth * 1.5
        PierFooting.ScaleWidth = False

        'Footing Width Dimension
        Dim FootingWidthDimension As clsLinearDimension
        ' The last argument is 30% of the footing length, for example 600 for a 2000 mm footing.
        ' The length dimension below uses the negative of the same number.
        FootingWidthDimension = FootingView.AddLinearDimension(New clsPoint2D(0, 0), New clsPoint2D(0, Footing.Width * 1000), clsLinearDimension.DimensionDirections.Vertical, CInt(Footing.Lenght * 1000 * 0.3))
        FootingWidthDimension.TextColor = Color.Black
        FootingWidthDimension.TextHeight = TextScale
        FootingWidthDimension.LineWidth = DimensionLineWidth
        FootingWidthDimension.LineColor = Color.Black
        FootingWidthDimension.FontName = "Times New Roman"
        FootingWidthDimension.DimensionLineExtension = DimensionLineWidth * 3
        ' The displayed value is set explicitly to the footing width in millimetres.
        FootingWidthDimension.DimensionValue = Footing.Width * 1000

        'Footing Length Dimension
        Dim FootingLenghtDimension As clsLinearDimension
        FootingLenghtDimension = FootingView.AddLinearDimension(New clsPoint2D(0, 0), New clsPoint2D(Footing.Lenght * 1000, 0), clsLinearDimension.DimensionDirections.Horizontal, CInt(-Footing.Lenght * 1000 * 0.3))
        FootingLenghtDimension.TextColor = Color.Black
        FootingLenghtDimension.TextHeight = TextScale
        FootingLenghtDimension.LineWidth = DimensionLineWidth
        FootingLenghtDimension.LineColor = Color.Black
        FootingLenghtDimension.FontName = "Times New Roman"
        FootingLenghtDimension.DimensionLineExtension = DimensionLineWidth * 3
        FootingLenghtDimension.DimensionValue = Footing.Lenght * 1000

        'Pier X Dimension
        Dim PierXDimension As clsLinearDimension
        ' Measures from the footing corner to the pier centre, L/2 + X. With L = 2.0 m and X = 0.1
        ' m this gives 1100. Its placement value is half that of the overall dimension.
        PierXDimension = FootingView.AddLinearDimension(New clsPoint2D(0, 0), New clsPoint2D(Footing.Lenght * 1000 * 0.5 + Footing.X * 1000, 0), clsLinearDimension.DimensionDirections.Horizontal, CInt(-Footing.Lenght * 1000 * 0.15))
        PierXDimension.TextColor = Color.Black
        PierXDimension.TextHeight = TextScale
        PierXDimension.LineWidth = DimensionLineWidth
        PierXDimension.LineColor = Color.Black
        PierXDimension.FontName = "Times New Roman"
        PierXDimension.DimensionLineExtension = DimensionLineWidth * 3
        PierXDimension.DimensionValue = (Footing.Lenght * 0.5 + Footing.X) * 1000

        'Pier Y Dimension
        Dim PierYDimension As clsLinearDimension
        ' Corner-to-pier-centre distance along the width, W/2 + Y. Its placement value is also
        ' taken from the footing length, at 15%.
        PierYDimension = FootingView.AddLinearDimension(New clsPoint2D(0, 0), New clsPoint2D(0, Footing.Width * 1000 * 0.5 + Footing.Y * 1000), clsLinearDimension.DimensionDirections.Vertical, CInt(Footing.Lenght * 1000 * 0.15))
        PierYDimension.TextColor = Color.Black
        PierYDimension.TextHeight = TextScale
        PierYDimension.LineWidth = DimensionLineWidth
        PierYDimension.LineColor = Color.Black
        PierYDimension.FontName = "Times New Roman"
        PierYDimension.DimensionLineExtension = DimensionLineWidth * 3
        PierYDimension.DimensionValue = (Footing.Width * 0.5 + Footing.Y) * 1000

        ' Must run after every Add call, because it fits the entities present at this point into
        ' the picture.
        FootingView.ZoomAll(PicWidth, PicHeight)

        FootingView.DrawGraphics(FootingDrawingGraphics)
        ' Only the Graphics is released here; the bitmap it painted is kept.
        FootingDrawingGraphics.Dispose()

        ' The previous bitmap is disposed before the field takes ownership of the new one.
        If FootingDrawing IsNot Nothing Then FootingDrawing.Dispose()
        FootingDrawing = FootingDrawingBitmap

    End Sub

    ''' <summary>
    ''' Writes the stored plan bitmap as PNG. If DrawFootingDrawing has not run, the field is
    ''' Nothing and the call throws a NullReferenceException.
    ''' </summary>
    Public Sub SaveFootingDrawing(ByVal sFilePath As String)
        FootingDrawing.Save(sFilePath, Imaging.ImageFormat.Png)
    End Sub
    ''' <summary>
    ''' Reads the bitmap stored by DrawLoadingDrawing with Axis "X"; the Y variant below reads the
    ''' one stored with Axis "Y".
    ''' </summary>
    Public Sub SaveLoadingDrawingsX(ByVal sFilePath As String)
        LoadingDrawingX.Save(sFilePath, Imaging.ImageFormat.Png)
    End Sub
    Public Sub SaveLoadingDrawingsY(ByVal sFilePath As String)
        LoadingDrawingY.Save(sFilePath, Imaging.ImageFormat.Png)
    End Sub

    ''' <summary>
    ''' Section through the footing along one axis, with the model origin at the middle of the slab
    ''' and the pier drawn on the positive-y side. Xn and XnResultant are distances in metres from
    ''' the left edge, because they are multiplied by 1000 and added to -Lenght/2. PosP and NegP are
    ''' divided by 1000 and labelled kPa, and Resultant is divided by 1000 and labelled kN. The
    ''' pressure diagram grows in the negative y direction from the face at -Thickness/2.
    ''' </summary>
    Public Sub DrawLoadingDrawing(ByVal Axis As String, ByVal Xn As Double, ByVal PosP As Double, ByVal NegP As Double, ByVal XnResultant As Double, ByVal Resultant As Double)

        '   Axis:       "X" or "Y", the footing axis along which the pressure is drawn

        Dim ArrowScale As Integer = 16
        Dim DimensionLineWidth As Integer = 3
        Dim ObjectLineWidth As Integer = 4

        Dim TextScale As Integer = 36 'mm

        Dim PicWidth As Integer = 1000
        Dim PicHeight As Integer = 1000

        Dim PressureDrawingBitmap As New Bitmap(PicWidth, PicHeight)
        Dim PressureDrawingGraphics As Graphics = Graphics.FromImage(PressureDrawingBitmap)
        PressureDrawingGraphics.DrawRectangle(Pens.White, New Rectangle(0, PicHeight, PicWidth, PicHeight))

        Dim PressureView As New View2D
        PressureView.PicHeight = PicHeight
        PressureView.PicWidth = PicWidth
        PressureView.BackColor = Color.White

        'Footing
        Dim Thickness As Double = Footing.Thickness * 1000
        ' Footing sizes are chosen per axis. For any Axis other than "X" or "Y" they stay 0, and
        ' the finished bitmap is not kept in either field.
        Dim Lenght, PierLenght, X As Double

        If Axis = "Y" Then
            Lenght = Footing.Width * 1000
            PierLenght = Footing.PierWidth * 1000
            X = Footing.Y * 1000
        End If
        If Axis = "X" Then
            Lenght = Footing.Lenght * 1000
            PierLenght = Footing.PierLenght * 1000
            X = Footing.X * 1000
        End If

        ' Slab outline: the pressure face and both ends. The opposite face is drawn as two pieces
        ' that stop at the pier sides, so the pier joins it. With L = 2000, pier 400 and X = 100,
        ' the pieces run from -1000 to -100 and from 1000 to 300.
        Dim TopFrom As clsLine = PressureView.AddLine(New clsPoint2D(-Lenght / 2, -Thickness / 2), New clsPoint2D(Lenght / 2, -Thickness / 2))
        TopFrom.Color = Color.Black
        TopFrom.LineWidth = ObjectLineWidth * 1.5
        TopFrom.ScaleWidth = False

        Dim LeftSideFrom As clsLine = PressureView.AddLine(New clsPoint2D(-Lenght / 2, -Thickness / 2), New clsPoint2D(-Lenght / 2, Thickness / 2))
        LeftSideFrom.Color = Color.Black
        LeftSideFrom.LineWidth = ObjectLineWidth * 1.5
        LeftSideFrom.ScaleWidth = False

        Dim RightSideFrom As clsLine = PressureView.AddLine(New clsPoint2D(Lenght / 2, -Thickness / 2), New clsPoint2D(Lenght / 2, Thickness / 2))
        RightSideFrom.Color = Color.Black
        RightSideFrom.LineWidth = ObjectLineWidth * 1.5
        RightSideFrom.ScaleWidth = False

        Dim Side1PierFrom As clsLine = PressureView.AddLine(New clsPoint2D(-Lenght / 2, Thickness / 2), New clsPoint2D(-PierLenght * 0.5 + X, Thickness / 2))
        Side1PierFrom.Color = Color.Black
        Side1PierFrom.LineWidth = ObjectLineWidth * 1.5
        Side1PierFrom.ScaleWidth = False

        Dim Side2PierFrom As clsLine = PressureView.AddLine(New clsPoint2D(Lenght / 2, Thickness / 2), New clsPoint2D(PierLenght * 0.5 + X, Thickness / 2))
        Side2PierFrom.Color = Color.Black
        Side2PierFrom.LineWidth = ObjectLineWidth * 1.5
        Side2PierFrom.ScaleWidth = False

        ' The pier sides rise Footing.Height in millimetres from the slab face, and UpperPierFace
        ' closes the top.
        Dim PierSide1From As clsLine = PressureView.AddLine(New clsPoint2D(PierLenght * 0.5 + X, Thickness / 2), New clsPoint2D(PierLenght * 0.5 + X, Thickness / 2 + Footing.Height * 1000))
        PierSide1From.Color = Color.Black
        PierSide1From.LineWidth = ObjectLineWidth * 1.5
        PierSide1From.ScaleWidth = False

        Dim PierSide2From As clsLine = PressureView.AddLine(New clsPoint2D(-PierLenght * 0.5 + X, Thickness / 2), New clsPoint2D(-PierLenght * 0.5 + X, Thickness / 2 + Footing.Height * 1000))
        PierSide2From.Color = Color.Black
        PierSide2From.LineWidth = ObjectLineWidth * 1.5
        PierSide2From.ScaleWidth = False

        Dim UpperPierFace As clsLine = PressureView.AddLine(New clsPoint2D(-PierLenght * 0.5 + X, Thickness / 2 + Footing.Height * 1000), New clsPoint2D(PierLenght * 0.5 + X, Thickness / 2 + Footing.Height * 1000))
        UpperPierFace.Color = Color.Black
        UpperPierFace.LineWidth = ObjectLineWidth * 1.5
        UpperPierFace.ScaleWidth = False

        'Pressure
        Dim Pressure1From, Pressure1To As Double
        ' Chooses the loaded stretch of the base. When Xn is 0 or equals the full length in
        ' metres, the whole base is loaded. Otherwise a stretch Xn long sits at the end with the
        ' larger pressure. With L = 2000 and Xn = 1.2: if PosP > NegP the stretch runs from -200
        ' to 1000, else from -1000 to 200. PosP is always drawn at Pressure1To and NegP at
        ' Pressure1From.
        If Xn = 0 Or Xn = Lenght / 1000 Then
            Pressure1From = -Lenght / 2
            Pressure1To = Lenght / 2
        ElseIf PosP > NegP Then
            Pressure1From = -Lenght / 2 + Xn * 1000
            Pressure1To = Lenght / 2
        Else
            Pressure1From = -Lenght / 2
            Pressure1To = -Lenght / 2 + Xn * 1000
        End If

        'Pressure Scale
        'PosP and NegP must have positive values only
        Dim PressureScale As Double = 0
        Dim MaxPressure As Double

        ' The larger of the two pressures is scaled to the overall depth, Thickness plus Height.
        ' For example, 500 + 1000 mm over PosP = 200000 gives a scale of 0.0075, so PosP becomes a
        ' 1500 mm ordinate. When both pressures are 0, no pressure geometry is drawn.
        If Not (PosP = 0 And NegP = 0) Then
            If Math.Abs(PosP) > Math.Abs(NegP) Then
                PressureScale = (Thickness + Footing.Height * 1000) / PosP
            End If
            If Math.Abs(PosP) <= Math.Abs(NegP) Then
                PressureScale = (Thickness + Footing.Height * 1000) / NegP
            End If

            ' An end ordinate gets an arrow only when its pressure is positive.
            If PosP > 0 Then
                Dim PosPFrom As clsLine = PressureView.AddLine(New clsPoint2D(Pressure1To, -Thickness / 2), New clsPoint2D(Pressure1To, -Thickness / 2 - PosP * PressureScale))
                PosPFrom.Color = Color.Black
                PosPFrom.LineWidth = DimensionLineWidth
                PosPFrom.ScaleWidth = False
                PosPFrom.LeaderStart = True
                PosPFrom.LeaderScale = ArrowScale
            End If

            If NegP > 0 Then
                Dim NegPFrom As clsLine = PressureView.AddLine(New clsPoint2D(Pressure1From, -Thickness / 2), New clsPoint2D(Pressure1From, -Thickness / 2 - NegP * PressureScale))
                NegPFrom.Color = Color.Black
                NegPFrom.LineWidth = DimensionLineWidth
                NegPFrom.ScaleWidth = False
                NegPFrom.LeaderStart = True
                NegPFrom.LeaderScale = ArrowScale
            End If

            ' Joins the two end ordinates' tips, forming the sloping edge of the trapezoid.
            Dim PressureFrom As clsLine = PressureView.AddLine(New clsPoint2D(Pressure1To, -Thickness / 2 - PosP * PressureScale), New clsPoint2D(Pressure1From, -Thickness / 2 - NegP * PressureScale))
            PressureFrom.Color = Color.Black
            PressureFrom.LineWidth = DimensionLineWidth
            PressureFrom.ScaleWidth = False

            ' The middle ordinate is the mean of the two end pressures and sits midway along the
            ' loaded stretch.
            Dim ResultantFrom As clsLine = PressureView.AddLine(New clsPoint2D((Pressure1From + Pressure1To) * 0.5, -Thickness / 2), New clsPoint2D((Pressure1From + Pressure1To) * 0.5, -Thickness / 2 - (PosP + NegP) * 0.5 * PressureScale))
            ResultantFrom.Color = Color.Black
            ResultantFrom.LineWidth = DimensionLineWidth
            ResultantFrom.ScaleWidth = False
            ResultantFrom.LeaderStart = True
            ResultantFrom.LeaderScale = ArrowScale

            ' The quarter-point ordinates interpolate linearly from the NegP end: NegP + (PosP -
            ' NegP) × t. With NegP = 50000, PosP = 150000 and t = 0.25, this gives 75000.
            Dim D25PressureFrom As clsLine = PressureView.AddLine(New clsPoint2D((Pressure1To - Pressure1From) * 0.25 + Pressure1From, -Thickness / 2), New clsPoint2D((Pressure1To - Pressure1From) * 0.25 + Pressure1From, -Thickness / 2 - (NegP + (PosP - NegP) * 0.25) * PressureScale))
            D25PressureFrom.Color = Color.Black
            D25PressureFrom.LineWidth = DimensionLineWidth
            D25PressureFrom.ScaleWidth = False
            D25PressureFrom.LeaderStart = True
            D25PressureFrom.LeaderScale = ArrowScale

            Dim D75PressureFrom As clsLine = PressureView.AddLine(New clsPoint2D((Pressure1To - Pressure1From) * 0.75 + Pressure1From, -Thickness / 2), New clsPoint2D((Pressure1To - Pressure1From) * 0.75 + Pressure1From, -Thickness / 2 - (NegP + (PosP - NegP) * 0.75) * PressureScale))
            D75PressureFrom.Color = Color.Black
            D75PressureFrom.LineWidth = DimensionLineWidth
            D75PressureFrom.ScaleWidth = False
            D75PressureFrom.LeaderStart = True
            D75PressureFrom.LeaderScale = ArrowScale

            'Resultant Force
            If PosP >= NegP Then
                ' MaxPressure takes the larger pressure. Ties go to PosP, and both branches give
                ' the same value.
                MaxPressure = PosP
            End If
            If NegP > PosP Then
                MaxPressure = NegP
            End If
            ' The resultant arrow sits XnResultant metres from the left edge and is 1.2 times the
            ' tallest ordinate, so it rises above the diagram. Its label is placed at 1.35 times.
            Dim ResultantLine As clsLine = PressureView.AddLine(New clsPoint2D(-Lenght / 2 + XnResultant * 1000, -Thickness / 2), New clsPoint2D(-Lenght / 2 + XnResultant * 1000, -Thickness / 2 - MaxPressure * PressureScale * 1.2))
            ResultantLine.Color = Color.Black
            ResultantLine.LineWidth = ObjectLineWidth * 1.8
            ResultantLine.ScaleWidth = False
            ResultantLine.LeaderStart = True
            ResultantLine.LeaderEnd = False
            ResultantLine.LeaderScale = ArrowScale * 0.6

            Dim ResultantText As clsText = PressureView.AddText(String.Format("{0:0.0}", Resultant / 1000) & "kN", New clsPoint2D(-Lenght / 2 + XnResultant * 1000, -Thickness / 2 - MaxPressure * PressureScale * 1.35))
            ResultantText.FontName = "Times New Roman"
            ResultantText.FontSize = TextScale

        End If

        ' These labels sit outside the pressure block, but with both pressures at 0 neither
        ' condition holds. The extra offset (Height - Thickness) × 100 works in metres: Height 1.0
        ' and Thickness 0.5 give 50 model units beyond the ordinate tip.
        If PosP > 0 Then
            Dim PosPText As clsText = PressureView.AddText(String.Format("{0:0.0}", PosP / 1000) & "kPa", New clsPoint2D(Pressure1To, -Thickness / 2 - PosP * PressureScale - (Footing.Height - Footing.Thickness) * 100))
            PosPText.FontName = "Times New Roman"
            PosPText.FontSize = TextScale
            ' Far alignment makes the right-end label extend leftward, and Near alignment makes
            ' the left-end label extend rightward, so both labels sit over the diagram.
            PosPText.StringFormat.Alignment = StringAlignment.Far
        End If
        If NegP > 0 Then
            Dim NegPText As clsText = PressureView.AddText(String.Format("{0:0.0}", NegP / 1000) & "kPa", New clsPoint2D(Pressure1From, -Thickness / 2 - NegP * PressureScale - (Footing.Height - Footing.Thickness) * 100))
            NegPText.FontName = "Times New Roman"
            NegPText.FontSize = TextScale
            NegPText.StringFormat.Alignment = StringAlignment.Near
        End If

        PressureView.ZoomAll(PicWidth, PicHeight)

        PressureView.DrawGraphics(PressureDrawingGraphics)
        PressureDrawingGraphics.Dispose()

        ' Only the bitmap for the same axis is disposed, so drawing X leaves the stored Y bitmap
        ' untouched.
        If Axis = "X" And LoadingDrawingX IsNot Nothing Then LoadingDrawingX.Dispose()
        If Axis = "Y" And LoadingDrawingY IsNot Nothing Then LoadingDrawingY.Dispose()
        If Axis = "X" Then LoadingDrawingX = PressureDrawingBitmap
        If Axis = "Y" Then LoadingDrawingY = PressureDrawingBitmap

    End Sub


    ''' <summary>
    ''' Slab cross-sections are treated as two spans that meet at the pier centre, each running from
    ''' a free edge to that centre. Positions are in metres and support widths in millimetres. With
    ''' L = 2.0, pier 0.4 and X = 0.1: Uleft = 0.9 and the pier centre is at 1.1. A point at 0.8
    ''' gives xCoordinate 0.8, Lenght 1.1, an end support of 200 and a bearing check at 1.1. A point
    ''' at 1.5 gives xCoordinate 0.4, Lenght 0.9 and a start support of 200.
    ''' </summary>
    Private Sub SetCrossSectionGeometryParameters(SlabPier As Integer, xy As Integer, pointNumber As Integer)

        Dim Uleft, Rleft, Iup, xLocalMember As Double
        Dim CrossSectionNumber As Integer

        'Find Combination Number
        For i As Integer = 0 To DesignCode.LoadCombinations.Count - 1
            If (DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.LimitState) Then
                CrossSectionNumber = i
                Exit For
            End If
        Next

        ' SlabPier 0 means slab and 1 means pier; xy 0 means X and 1 means Y. Other values leave
        ' CrossSection as it was.
        If SlabPier = 0 Then
            If xy = 0 Then xLocalMember = ResultsSlabX(CrossSectionNumber).MomentPoints(pointNumber).Position
            If xy = 1 Then xLocalMember = ResultsSlabY(CrossSectionNumber).MomentPoints(pointNumber).Position

            If xy = 0 Then
                ' Clearing first means repeated calls leave exactly one "E1" check on the section.
                CrossSectionSlabX.BearingChecks.Clear()
                Dim BearingCheck As New ConcreteMember.BearingCheck
                BearingCheck.CheckName = "E1"
                BearingCheck.BearingLenght = Footing.PierLenght
                BearingCheck.Vertical = True

                Uleft = Footing.Lenght / 2 - Footing.PierLenght / 2 + Footing.X
                Rleft = Footing.Lenght / 2 + Footing.PierLenght / 2 + Footing.X
                Iup = Footing.PierLenght
                ' A point exactly at the pier centre belongs to the left span.
                If xLocalMember <= Uleft + Iup / 2 Then
                    CrossSectionSlabX.xCoordinate = xLocalMember
                    CrossSectionSlabX.Lenght = Uleft + Iup / 2
                    ' Half the pier width, in millimetres, becomes the support width at the pier
                    ' end. The start is a free edge, so StartSupportWidth is 0.
                    CrossSectionSlabX.StartSupportWidth = 0
                    CrossSectionSlabX.EndSupportWidth = Iup / 2 * 1000
                    ' The left span ends at the pier centre, so the bearing check sits at its end.
                    ' The right span starts there, so its check is at 0.
                    BearingCheck.XCoordinate = Footing.Lenght * 0.5 + Footing.X
                End If
                If xLocalMember > Uleft + Iup / 2 Then
                    CrossSectionSlabX.xCoordinate = xLocalMember - Uleft - Iup / 2
                    CrossSectionSlabX.Lenght = Footing.Lenght - Uleft - Iup / 2
                    ' The end is a free edge, so EndSupportWidth is 0.
                    CrossSectionSlabX.EndSupportWidth = 0
                    CrossSectionSlabX.StartSupportWidth = Iup / 2 * 1000
                    BearingCheck.XCoordinate = 0
                End If

                ' CrossSection is the shared field that points to the section just configured.
                CrossSection = CrossSectionSlabX
                CrossSectionSlabX.BearingChecks.Add(BearingCheck)
            End If

            ' Same split as X, using the width, pier width and Y offset.
            If xy = 1 Then
                CrossSectionSlabY.BearingChecks.Clear()
                Dim BearingCheck As New ConcreteMember.BearingCheck
                BearingCheck.CheckName = "E1"
                BearingCheck.BearingLenght = Footing.PierWidth
                BearingCheck.Vertical = True

                Uleft = Footing.Width / 2 - Footing.PierWidth / 2 + Footing.Y
                Rleft = Footing.Width / 2 + Footing.PierWidth / 2 + Footing.Y
                Iup = Footing.PierWidth
                If xLocalMember <= Uleft + Iup / 2 Then
                    'Left
                    CrossSectionSlabY.xCoordinate = xLocalMember
                    CrossSectionSlabY.Lenght = Uleft + Iup / 2
                    CrossSectionSlabY.StartSupportWidth = 0
                    CrossSectionSlabY.EndSupportWidth = Iup / 2 * 1000
                    BearingCheck.XCoordinate = Footing.Width * 0.5 + Footing.Y

                End If
                If xLocalMember > Uleft + Iup / 2 Then
                    'Right
                    CrossSectionSlabY.xCoordinate = xLocalMember - Uleft - Iup / 2
                    CrossSectionSlabY.Lenght = Footing.Width - Uleft - Iup / 2
                    CrossSectionSlabY.EndSupportWidth = 0
                    CrossSectionSlabY.StartSupportWidth = Iup / 2 * 1000
                    BearingCheck.XCoordinate = 0
                End If

                CrossSection = CrossSectionSlabY
                CrossSectionSlabY.BearingChecks.Add(BearingCheck)

            End If
        End If

        If SlabPier = 1 Then
            ' The pier spans Footing.Height and uses SectionPier. Its single bearing check has
            ' position 0 and length 0.
            xLocalMember = ResultsPier(CrossSectionNumber).MomentPoints(pointNumber).Position

            CrossSectionPier.xCoordinate = xLocalMember
            CrossSectionPier.Lenght = Footing.Height
            CrossSectionPier.Section = SectionPier
            CrossSectionPier.StartSupportWidth = 0
            CrossSection = CrossSectionPier

            Dim BearingCheck As New ConcreteMember.BearingCheck
            BearingCheck.XCoordinate = 0
            BearingCheck.BearingLenght = 0
            BearingCheck.CheckName = "E1"

            CrossSectionPier.BearingChecks.Clear()
            CrossSectionPier.BearingChecks.Add(BearingCheck)


        End If

    End Sub
    ''' <summary>
    ''' Copies the internal forces at one result point into the cross-section chosen by the same
    ''' SlabPier and xy codes. Here the caller passes the combination index, instead of it being
    ''' searched for. CrossSection is not set, so call SetCrossSectionGeometryParameters to point it
    ''' at the member.
    ''' </summary>
    Private Sub SetCrossSectionForces(SlabPier As Integer, xy As Integer, CombinationNumber As Integer, PointNumber As Integer)

        ' These new vectors are replaced by the stored result entries. If SlabPier is neither 0
        ' nor 1, nothing is assigned.
        Dim MomentVector As New clsResultVector
        Dim ForceVector As New clsResultVector

        If SlabPier = 0 Then
            If xy = 0 Then
                MomentVector = ResultsSlabX(CombinationNumber).MomentPoints(PointNumber)
                ForceVector = ResultsSlabX(CombinationNumber).ForcePoints(PointNumber)

                ' The force vector's three components map in order to NormalForce, ShearY and
                ' ShearZ; the moment vector's map to MomentX, MomentY and MomentZ.
                CrossSectionSlabX.NormalForce = ForceVector.Vector.i
                CrossSectionSlabX.ShearY = ForceVector.Vector.j
                CrossSectionSlabX.ShearZ = ForceVector.Vector.k
                CrossSectionSlabX.MomentX = MomentVector.Vector.i
                CrossSectionSlabX.MomentY = MomentVector.Vector.j
                CrossSectionSlabX.MomentZ = MomentVector.Vector.k
                CrossSectionSlabX.MaxMomentY = MaxMomentSlabX(CombinationNumber)
            End If
            If xy = 1 Then
                MomentVector = ResultsSlabY(CombinationNumber).MomentPoints(PointNumber)
                ForceVector = ResultsSlabY(CombinationNumber).ForcePoints(PointNumber)

                CrossSectionSlabY.NormalForce = ForceVector.Vector.i
                CrossSectionSlabY.ShearY = ForceVector.Vector.j
                CrossSectionSlabY.ShearZ = ForceVector.Vector.k
                CrossSectionSlabY.MomentX = MomentVector.Vector.i
                CrossSectionSlabY.MomentY = MomentVector.Vector.j
                CrossSectionSlabY.MomentZ = MomentVector.Vector.k
                CrossSectionSlabY.MaxMomentY = MaxMomentSlabY(CombinationNumber)

            End If
        End If
        If SlabPier = 1 Then
            MomentVector = ResultsPier(CombinationNumber).MomentPoints(PointNumber)
            ForceVector = ResultsPier(CombinationNumber).ForcePoints(PointNumber)

            CrossSectionPier.NormalForce = ForceVector.Vector.i
            CrossSectionPier.ShearY = ForceVector.Vector.j
            CrossSectionPier.ShearZ = ForceVector.Vector.k
            CrossSectionPier.MomentX = MomentVector.Vector.i
            CrossSectionPier.MomentY = MomentVector.Vector.j
            CrossSectionPier.MomentZ = MomentVector.Vector.k
            ' The pier is the only member given two per-combination maxima: the X maximum goes to
            ' MaxMomentY and the Y maximum to MaxMomentZ.
            CrossSectionPier.MaxMomentY = MaxMomentPierX(CombinationNumber)
            CrossSectionPier.MaxMomentZ = MaxMomentPierY(CombinationNumber)

        End If
    End Sub

End Class
