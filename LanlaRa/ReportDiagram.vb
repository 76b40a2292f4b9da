' Renders one or more numeric series as a line chart, with optional scatter dots, tick labels,
' axis titles and a legend, and saves it as a PNG file. All settings are public fields that the
' caller sets before calling Draw, which does all the work. Draw first normalises the input by
' turning jagged arrays into lists and using index-based X values when none are given. It then
' derives pixel margins from Scale, scans every series and dot for the data range, pads or
' overrides that range, and turns it into pixels-per-unit factors. The margins and factors are
' shared by every later step (frame, legend, ticks, origin lines, segments, dots), each of which
' adds entities to a View2D that is finally drawn onto a bitmap. Draw writes back into XValues,
' YValues and ShowXValues, so those changes remain on the object after the call.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports ZenneVan

''' <summary>
''' Chart settings are plain public fields that are read only when Draw runs, so they can be
''' assigned in any order before the call.
''' </summary>
Public Class ReportDiagram
#Region "Properties"
    'Read/Write
    Public DiagramType As DiagramTypes = DiagramTypes.Diagram
    Public FilePath As String = ""
    ''' <summary>
    ''' Pixel size of the output bitmap and of the View2D picture; the plot area, margins and legend
    ''' column are all carved out of these two values.
    ''' </summary>
    Public Width As Integer = 800
    Public Height As Integer = 400
    ''' <summary>
    ''' Base size in pixels for fonts, margins, tick lengths, legend spacing and tick density;
    ''' nearly every layout distance in Draw is a multiple of it, e.g. with 20 the left margin is
    ''' 100 and the legend column 240.
    ''' </summary>
    Public Scale = 20
    ''' <summary>
    ''' Each X list pairs index by index with the YValues list of the same ID; a function whose ID
    ''' is past the last XValues entry uses XValues(0) instead.
    ''' </summary>
    Public XValues()As List(Of Double) 'Important: The first index of the array is the ID of the function.
    'i.e. XValues(0) -> dataset of points of the function with ID number 0, XValues (1) -> first point of the function with ID nmber 1
    Public YValues()As List(Of Double)
    ''' <summary>
    ''' Optional jagged-array input; when set, Draw copies each inner array into a new list stored
    ''' in XValues/YValues at the same index, replacing the list that was there.
    ''' </summary>
    Public XValuesArray()()As Double
    Public YValuesArray()()As Double
    ''' <summary>
    ''' Dots widen the axis range like the series do; DotsY must hold at least as many values as
    ''' DotsX.
    ''' </summary>
    Public DotsX As List(Of Double) 'Coordenada X for dots in diagram
    Public DotsY As List(Of Double) 'Coordenada Y for dots in diagram
    Public Legends() As String
    Public VerticalTitle As String
    Public HorizontalTitle As String
    ''' <summary>
    ''' When True, the range on that axis is widened by 5% of its span on each side before any
    ''' manual limit applies, e.g. a Y range of 0..10 becomes -0.5..10.5.
    ''' </summary>
    Public MarginX As Boolean = False
    Public MarginY As Boolean = True
    ''' <summary>
    ''' Fixed axis limits, read only for the bounds whose Auto flag below is False; they replace the
    ''' computed and padded value outright.
    ''' </summary>
    Public MaxYValue As Double = 0
    Public MinYValue As Double = 0
    Public MaxXValue As Double = 0
    Public MinXValue As Double = 0
    Public AutoYMax As Boolean = True 'Use function to determine max y value. (MaxYValue-> max functtion value)
    Public AutoXMax As Boolean = True 'Use function to determine max x value. 
    Public AutoYmin As Boolean = True 'Use function to determine min y value.
    Public AutoXmin As Boolean = True 'Use function to determine min x value
    Public ShowYvalues As Boolean = True
    Public ShowXValues As Boolean = True
    ''' <summary>
    ''' Multiplier applied to every value on that axis before the range is found, so both plotted
    ''' positions and printed tick labels are in scaled units, e.g. 1000 turns 0.5 into 500.
    ''' </summary>
    Public YValuesFactor As Double = 1 'Right
    Public XValuesFactor As Double = 1 'Right
    Public ShowLegends As Boolean = True
    Public ShowHorizontalOrigin As Boolean = True 'show horizontal origin line
    Public ShowVerticalOrigin As Boolean = True 'show vertical origin line
    ''' <summary>
    ''' Evaluated once when the object is created, using the Scale of that moment (6 with the
    ''' default 20); changing Scale later leaves it unchanged.
    ''' </summary>
    Public DotSize As Double = Scale * 0.3 'Right dot dimension for report
    ''' <summary>
    ''' Per-function overrides indexed by function ID, used for both the legend samples and the
    ''' plotted lines; when set, they need an entry for every legend and every series that is drawn.
    ''' </summary>
    Public LineWidths As List(Of Double)
    Public LineTypes As List(Of clsLineType.LineTypes)
    Public Enum DiagramTypes 'Type of diagram
        Diagram
        BarDiagram
    End Enum
#End Region
    ''' <summary>
    ''' Builds the whole chart in one pass and writes it to FilePath. The order matters: margins
    ''' must exist before the factors, the factors before any position, and the tick step before any
    ''' label.
    ''' </summary>
    Public Sub Draw()
        ' Without a target path or any Y data there is nothing to render, so no file is written.
        If FilePath = "" Then Exit Sub
        If YValues Is Nothing And YValuesArray Is Nothing Then Exit Sub

        Dim b As New Bitmap(Width, Height)
        Dim g As Graphics = Graphics.FromImage(b)

        ' Every shape is first added to this picture as an entity; the bitmap's Graphics receives
        ' them only at the end.
        Dim Pic As New View2D

        Pic.PicHeight = Height
        Pic.PicWidth = Width
        Pic.BackColor = Color.White

        Dim myAuxFont As Font = New Font("Times New Roman", Scale)
        ' Converted to a whole pixel count, 2 for Scale 20; the axis, frame and tick lines use it,
        ' and the default series and legend widths are multiples of it.
        Dim LineWidth As Integer = Scale * 0.1 'Linewidth for Axis
        Dim MarginRight As Integer = 0 'right margin

        ' Margins are untyped and set from Scale below; they feed Factor_X/Factor_Y and every
        ' position that is computed.
        Dim MarginLeft As Object

        Dim MarginBottom As Object
        Dim MarginTop As Object

        Dim XV As List(Of Double)
        Dim YV As List(Of Double)
        Dim XV0 As Double
        Dim XV_min As Double
        Dim YV0 As Double
        Dim YV_min As Double

        Dim Factor_X As Object 'Pixels per unit in X
        Dim Factor_Y As Object 'Pixels per unit in Y

        Dim Legend_width = 0 'with margin
        Dim myPen As New Pen(Color.Black)

        Dim function_id As Integer
        Dim Xstep As Integer
        Dim Ystep As Integer
        Dim tempX As Double
        Dim Xpow As Integer
        Dim tempY As Double
        Dim tempX0 As Double
        Dim secX_digits As Double
        Dim secY_digits As Double
        Dim XstepF As Double
        Dim XstepS As Double
        Dim Xirs As Double
        Dim YstepF As Double
        Dim YstepS As Double
        Dim ND_Xmin As Integer
        Dim Xmin10 As Double
        Dim ND_Ymin As Integer
        Dim Ymin10 As Double
        Dim tempo As Double


        ' Jagged-array input takes precedence: each inner array becomes a new list, and ReDim
        ' Preserve grows XValues so that it ends with exactly XValuesArray.Length entries.
        If XValuesArray IsNot Nothing Then
            For index1 = 0 To XValuesArray.Length - 1
                ReDim Preserve XValues(index1)
                Dim XValuesList As New List(Of Double)
                XValues(index1) = XValuesList
                For index2 = 0 To XValuesArray(index1).Length - 1
                    XValues(index1).Add(XValuesArray(index1)(index2))
                Next
            Next
        End If


        If YValuesArray IsNot Nothing Then
            For index1 = 0 To YValuesArray.Length - 1
                ReDim Preserve YValues(index1)
                Dim YValuesList As New List(Of Double)
                YValues(index1) = YValuesList
                For index2 = 0 To YValuesArray(index1).Length - 1
                    YValues(index1).Add(YValuesArray(index1)(index2))
                Next
            Next
        End If


        '****codigo aumentado******
        Dim difX_f As Double = 0.0001


        ' With no X data, each function's points are spaced one unit apart by index (0, 1, 2,
        ' ...), and X tick labels are switched off because those indices carry no units. Both
        ' changes are written to the fields, so they persist into later Draw calls.
        If XValues Is Nothing Then
            ShowXValues = False
            Dim XValues_List(YValues.Length - 1) As List(Of Double)
            For ii = 0 To YValues.Length - 1 'nótese que esto tiene en cuenta que el número de valores en la coordenada x es el mismo que en la coordenada y en cada función compleja. si vas a que las funciones no complejas de 2 coordenadas puede tener diferentes valores de X pues esto handlearlo para que el len sea distinto por cada función
                Dim XV_l As New List(Of Double)
                For oo = 0 To YValues(ii).Count - 1
                    XV_l.Add(oo)
                Next
                XValues_List(ii) = XV_l

            Next
            XValues = XValues_List
        End If

        ' Right-hand column reserved for the legend: 12×Scale (240 px at Scale 20) when legends
        ' are drawn, otherwise a thin 0.2×Scale strip. The two conditions are exact complements,
        ' so exactly one of them applies.
        If ShowLegends And (Not (Legends Is Nothing)) Then
            Legend_width = Scale * 12
        End If
        If Not (ShowLegends) Or (Legends Is Nothing) Then
            Legend_width = Scale * 0.2
        End If

        ' The left margin holds the Y tick labels and the rotated vertical title; it shrinks from
        ' 5×Scale to 3.5×Scale when there is no title.
        If ShowYvalues Then
            MarginLeft = Scale * 5
            If VerticalTitle = "" Then MarginLeft = 3.5 * Scale
        End If

        If ShowYvalues = False Then
            MarginLeft = Scale * 0.2
        End If

        ' MarginTop is the band beyond the frame edge at MarginTop, where the X tick labels, ticks
        ' and horizontal title are placed; it is 4.5×Scale with a title, 2×Scale without one, and
        ' 0.2×Scale when X labels are hidden.
        MarginBottom = Scale * 0.2
        MarginTop = Scale * 0.2 'top margin

        If ShowXValues Then
            MarginTop = Scale * 4.5
            If HorizontalTitle = "" Then MarginTop = 2 * Scale
        End If


        '*************end of modification ********************************

        'MAXIMO Y MINIMO de X e Y
        For Each XV In XValues  'ATENCION  OJO
            ' The range scan starts from the first element of the first non-empty list, so 0 is
            ' not forced into the range; data of 5..9 stays 5..9 instead of 0..9. If every list is
            ' empty, the bounds stay 0.
            If Not (XV Is Nothing) AndAlso XV.Count > 0 Then
                XV0 = XV(0) * XValuesFactor
                XV_min = XV(0) * XValuesFactor
                Exit For
            End If
        Next

        For Each YV In YValues
            If Not (YV Is Nothing) AndAlso YV.Count > 0 Then
                YV0 = YV(0) * YValuesFactor
                YV_min = YV(0) * YValuesFactor
                Exit For
            End If
        Next

        ' Full scan for the maximum (YV0) and minimum (YV_min) of the scaled values; a NaN after
        ' the first element fails both comparisons and leaves the range unchanged.
        For function_id = 0 To YValues.Length - 1
            If YValues(function_id) Is Nothing Then Continue For
            For Each i In YValues(function_id)
                If i * YValuesFactor > YV0 Then
                    YV0 = i * YValuesFactor
                End If
                If i * YValuesFactor < YV_min Then
                    YV_min = i * YValuesFactor
                End If
            Next
        Next


        For function_id = 0 To XValues.Length - 1
            If XValues(function_id) Is Nothing Then Continue For
            For Each i In XValues(function_id)
                If i * XValuesFactor > XV0 Then
                    XV0 = i * XValuesFactor
                End If
                If i * XValuesFactor < XV_min Then
                    XV_min = i * XValuesFactor
                End If
            Next
        Next

        ' Dots share the axes with the series, so their coordinates widen the same range.
        If Not (DotsX Is Nothing) Then
            For Each i In DotsX
                If i * XValuesFactor > XV0 Then
                    XV0 = i * XValuesFactor
                End If
                If i * XValuesFactor < XV_min Then
                    XV_min = i * XValuesFactor
                End If
            Next
        End If

        If Not (DotsY Is Nothing) Then
            For Each i In DotsY
                If i * YValuesFactor > YV0 Then
                    YV0 = i * YValuesFactor
                End If
                If i * YValuesFactor < YV_min Then
                    YV_min = i * YValuesFactor
                End If
            Next
        End If

        '****** Código agregado******
        If MarginX Then
            ' Padding is computed from the unpadded span and applied equally to both ends.
            Dim delta_X As Double = XV0 - XV_min
            XV0 = XV0 + 0.05 * delta_X
            XV_min = XV_min - 0.05 * delta_X
        End If
        If MarginY Then
            Dim delta_y As Double = YV0 - YV_min
            YV0 = YV0 + 0.05 * delta_y
            YV_min = YV_min - 0.05 * delta_y
        End If
        '********Fin del código agregado*************

        'Código agregado
        If AutoYMax = False Then
            ' Manual limits are applied after padding, so they are used exactly as given.
            YV0 = MaxYValue
        End If
        If AutoXMax = False Then
            XV0 = MaxXValue
        End If
        If AutoYmin = False Then
            YV_min = MinYValue
        End If
        If AutoXmin = False Then
            XV_min = MinXValue
        End If
        'Fin de código agregado
        If YV_min = YV0 Then
            YV_min = YV_min - 1
            YV0 = YV0 + 1
        End If
        If XV_min = XV0 Then
            XV_min = XV_min - 1
            XV0 = XV0 + 1
        End If


        ' Código agregado

        Dim difX As Double = XV0 - XV_min

        Dim XV_s As Double


        ' Any span below 0.0001, including a negative one from manual limits with the maximum
        ' under the minimum, is replaced by a span of exactly 0.0001 around its midpoint, e.g.
        ' 5..5.00002 becomes 4.99996..5.00006.
        If difX < difX_f Then

            XV_s = XV_min + difX / 2


            XV0 = XV_s + (difX_f * 0.5)
            XV_min = XV_s - (difX_f * 0.5)
        End If

        Dim difY As Double = YV0 - YV_min

        Dim YV_s As Double

        If difY < difX_f Then

            YV_s = YV_min + difY / 2
            YV0 = YV_s + (difX_f * 0.5)
            YV_min = YV_s - (difX_f * 0.5)


        End If

        ' Pixels per data unit across the plot area between the left margin and the legend column,
        ' e.g. Width 800, legend 240 and left margin 100 over a span of 11 give 460/11 ≈ 41.8 px
        ' per unit. Factor_Y uses the height between the bottom and top margins in the same way.
        Factor_X = (Width - Legend_width - MarginLeft) / (XV0 - XV_min)


        Factor_Y = (Height - MarginBottom - MarginTop) / (YV0 - YV_min)

        '*****************fin de codigo agregado

        'BORDER
        With Pic.AddRectangle(New clsPoint2D(0, 0), New clsPoint2D(Width, Height))
            ' White fill across the whole picture, which forms the chart background.
            .Color = Color.White
            .LineWidth = LineWidth
            .ScaleWidth = False
            .Fill = True
        End With

        ' Plot frame; its corners are exactly the plot-area bounds used by Factor_X and Factor_Y,
        ' so in-range points fall inside it.
        With Pic.AddRectangle(New clsPoint2D(MarginLeft, Height - MarginBottom), New clsPoint2D(Width - Legend_width, MarginTop))
            .Color = Color.Black
            .LineWidth = LineWidth
            .ScaleWidth = False
            .Fill = False
        End With

        '************Codigo modificado************
        If Legends IsNot Nothing And ShowLegends Then
            ' Legend entries are stacked 1.8×Scale apart and centred on the middle of the plot
            ' height. LegendXStart is the first entry and each later one is one spacing lower in
            ' value, e.g. Height 400, MarginBottom 4, MarginTop 90 and three legends at Scale 20
            ' give 153 + 90 + 36 = 279, then 243 and 207, centred on 243.
            Dim legend_Count As Integer = Legends.Length
            Dim legend_separation1 As Double = Scale * 1.8
            Dim LegendXStart As Double = (Height - MarginBottom - MarginTop) * 0.5 + MarginTop + (legend_separation1 * (legend_Count * 0.5 - 0.5))

            ' Each entry is a text starting 4×Scale into the legend column, offset 0.8×Scale from
            ' its sample line, which runs from 1.5×Scale to 3.5×Scale. Only the first six Legends
            ' entries are drawn.
            With Pic.AddText(Legends(0), New clsPoint2D(Width - Legend_width + (Scale * 4.0), LegendXStart - 0 * legend_separation1 + Scale * 0.8))
                .Color = Color.Black
                .FontName = "Times New Roman"
                .FontSize = Scale
                .RotationAngle = 0
            End With
            ' The default widths here follow the series styles chosen in the plotting loop for the
            ' same index; LineTypes and LineWidths, when given, replace them so that each sample
            ' matches its plotted line.
            With Pic.AddLine(New clsPoint2D(Width - Legend_width + 1.5 * Scale, LegendXStart - 0 * legend_separation1), New clsPoint2D(Width - Legend_width + 3.5 * Scale, LEgendXStart - 0 * legend_separation1))
                .Color = Color.Black
                .LineWidth = LineWidth * 1.6
                .ScaleWidth = False
                If LineTypes IsNot Nothing Then
                    Dim newLineType As New clsLineType
                    newLineType.LineType = LineTypes(0)
                    .LineType = newLineType
                    newLineType.LineTypeScale = 0.5 * Scale
                End If
                If Not LineWidths Is Nothing Then
                    .LineWidth = LineWidths(0)
                End If
            End With
            If legend_Count > 1 Then
                With Pic.AddText(Legends(1), New clsPoint2D(Width - Legend_width + (Scale * 4.0), LegendXStart - 1 * legend_separation1 + Scale * 0.8))
                    .Color = Color.Black
                    .FontName = "Times New Roman"
                    .FontSize = Scale
                    .RotationAngle = 0
                End With
                With Pic.AddLine(New clsPoint2D(Width - Legend_width + 1.5 * Scale, LegendXStart - 1 * legend_separation1), New clsPoint2D(Width - Legend_width + 3.5 * Scale, LegendXStart - 1 * legend_separation1))
                    .Color = Color.Black
                    .LineWidth = LineWidth * 1
                    .ScaleWidth = False
                    If LineTypes IsNot Nothing Then
                        Dim newLineType As New clsLineType
                        newLineType.LineType = LineTypes(1)
                        .LineType = newLineType
                        newLineType.LineTypeScale = 0.5 * Scale
                    End If
                    If Not LineWidths Is Nothing Then
                        .LineWidth = LineWidths(1)
                    End If
                End With
            End If



            If legend_Count > 2 Then
                With Pic.AddText(Legends(2), New clsPoint2D(Width - Legend_width + (Scale * 4.0), LegendXStart - 2 * legend_separation1 + Scale * 0.8))
                    .Color = Color.Black
                    .FontName = "Times New Roman"
                    .FontSize = Scale
                    .RotationAngle = 0
                End With
                With Pic.AddLine(New clsPoint2D(Width - Legend_width + 1.5 * Scale, LegendXStart - 2 * legend_separation1), New clsPoint2D(Width - Legend_width + 3.5 * Scale, LegendXStart - 2 * legend_separation1))
                    .Color = Color.Black
                    .LineWidth = LineWidth * 1
                    ' Index 2 defaults to a dashed (Hidden) type like the series it labels, unless
                    ' LineTypes replaces it.
                    Dim myLtype As New clsLineType
                    myLtype.LineTypeScale = 0.5 * Scale
                    myLtype.LineType = clsLineType.LineTypes.Hidden
                    .LineType = myLtype
                    .ScaleWidth = False
                    If LineTypes IsNot Nothing Then
                        Dim newLineType As New clsLineType
                        newLineType.LineType = LineTypes(2)
                        .LineType = newLineType
                        newLineType.LineTypeScale = 0.5 * Scale
                    End If
                    If Not LineWidths Is Nothing Then
                        .LineWidth = LineWidths(2)
                    End If
                End With
            End If
            If legend_Count > 3 Then
                With Pic.AddText(Legends(3), New clsPoint2D(Width - Legend_width + (Scale * 4.0), LegendXStart - 3 * legend_separation1 + Scale * 0.8))
                    .Color = Color.Black
                    .FontName = "Times New Roman"
                    .FontSize = Scale
                    .RotationAngle = 0
                End With
                With Pic.AddLine(New clsPoint2D(Width - Legend_width + 1.5 * Scale, LegendXStart - 3 * legend_separation1), New clsPoint2D(Width - Legend_width + 3.5 * Scale, LegendXStart - 3 * legend_separation1))
                    .Color = Color.Black
                    .LineWidth = LineWidth * 1.4
                    .ScaleWidth = False
                    Dim myLtype As New clsLineType
                    myLtype.LineTypeScale = 0.5 * Scale
                    myLtype.LineType = clsLineType.LineTypes.Hidden
                    .LineType = myLtype
                    .ScaleWidth = False
                    If LineTypes IsNot Nothing Then
                        Dim newLineType As New clsLineType
                        newLineType.LineType = LineTypes(3)
                        .LineType = newLineType
                        newLineType.LineTypeScale = 0.5 * Scale
                    End If
                    If Not LineWidths Is Nothing Then
                        .LineWidth = LineWidths(3)
                    End If
                End With
            End If

            If legend_Count > 4 Then
                With Pic.AddText(Legends(4), New clsPoint2D(Width - Legend_width + (Scale * 4.0), LegendXStart - 4 * legend_separation1 + Scale * 0.8))
                    .Color = Color.Black
                    .FontName = "Times New Roman"
                    .FontSize = Scale
                    .RotationAngle = 0
                End With
                With Pic.AddLine(New clsPoint2D(Width - Legend_width + 1.5 * Scale, LegendXStart - 4 * legend_separation1), New clsPoint2D(Width - Legend_width + 3.5 * Scale, LegendXStart - 4 * legend_separation1))
                    .Color = Color.Black
                    .LineWidth = 0.5 * LineWidth
                    .ScaleWidth = False
                    Dim myLtype As New clsLineType
                    myLtype.LineType = clsLineType.LineTypes.Solid
                    .LineType = myLtype
                    .ScaleWidth = False
                    If LineTypes IsNot Nothing Then
                        Dim newLineType As New clsLineType
                        newLineType.LineType = LineTypes(4)
                        .LineType = newLineType
                        newLineType.LineTypeScale = 0.5 * Scale
                    End If
                    If Not LineWidths Is Nothing Then
                        .LineWidth = LineWidths(4)
                    End If
                End With
            End If
            If legend_Count > 5 Then
                With Pic.AddText(Legends(5), New clsPoint2D(Width - Legend_width + (Scale * 4.0), LEgendXStart - 5 * legend_separation1 + Scale * 0.8))
                    .Color = Color.Black
                    .FontName = "Times New Roman"
                    .FontSize = Scale
                    .RotationAngle = 0
                End With
                With Pic.AddLine(New clsPoint2D(Width - Legend_width + 1.5 * Scale, LEgendXStart - 5 * legend_separation1), New clsPoint2D(Width - Legend_width + 3.5 * Scale, LEgendXStart - 5 * legend_separation1))
                    .Color = Color.Black
                    .LineWidth = 0.5 * LineWidth
                    .ScaleWidth = False
                    Dim myLtype As New clsLineType
                    myLtype.LineType = clsLineType.LineTypes.Hidden

                    .LineType = myLtype
                    myLtype.LineTypeScale = 0.5 * Scale
                    .ScaleWidth = False
                    If LineTypes IsNot Nothing Then
                        Dim newLineTYpe As New clsLineType
                        newLineTYpe.LineType = LineTypes(5)
                        .LineType = newLineTYpe
                        newLineTYpe.LineTypeScale = 0.5 * Scale
                    End If
                    If Not LineWidths Is Nothing Then
                        .LineWidth = LineWidths(5)
                    End If
                End With
            End If
        End If

        'LEYENDAS DE ESCALA
        Xstep = Math.Round((Width - Legend_width - MarginLeft) / (Scale * 5), 0)
        ' Tick density is about one label per 5×Scale pixels, so Xstep and Ystep count intervals,
        ' not units; e.g. a 460 px wide plot gives round(4.6) = 5 intervals along X, and a 306 px
        ' tall one gives 3 along Y.
        Ystep = Math.Round((Height - MarginBottom - MarginTop) / (Scale * 5), 0)

        ' Raw step in data units, snapped to a round value below.
        tempX = (XV0 - XV_min) / Xstep
        tempY = (YV0 - YV_min) / Ystep

        ' The raw step is split into a power of ten and a mantissa; rounding log10 to the nearest
        ' integer keeps the mantissa between about 0.32 and 3.16.
        Xpow = Math.Round(Math.Log10(tempX))
        Dim Ypow As Integer = Math.Round(Math.Log10(tempY))
        tempX0 = Math.Pow(10, Xpow)
        tempo = Math.Pow(10, Ypow)

        secX_digits = tempX / tempX0
        secY_digits = tempY / tempo

        ' The mantissa snaps to 0.5, 1, 2, 5 or 10. For example, a span of 11 over 5 intervals
        ' gives a raw step of 2.2; log10 ≈ 0.34 rounds to 0, and the mantissa 2.2 falls in 1.5..3,
        ' so the tick step is 2.
        If secX_digits < 0.75 Then XstepF = 0.5
        If secY_digits < 0.75 Then YstepF = 0.5
        If (secX_digits >= 0.75) And (secX_digits < 1.5) Then XstepF = 1
        If (secY_digits >= 0.75) And (secY_digits < 1.5) Then YstepF = 1
        If (secX_digits >= 1.5) And (secX_digits < 3) Then XstepF = 2
        If (secY_digits >= 1.5) And (secY_digits < 3) Then YstepF = 2
        If (secX_digits >= 3) And (secX_digits < 7.25) Then XstepF = 5
        If (secY_digits >= 3) And (secY_digits < 7.25) Then YstepF = 5
        If secX_digits >= 7.25 Then XstepF = 10
        If secY_digits >= 7.25 Then YstepF = 10

        XstepS = XstepF * tempX0
        YstepS = YstepF * tempo
        ' The first tick is a whole multiple of the step. For a minimum at or below 0 the ceiling
        ' is used, so -0.5/2 = -0.25 gives 0. For a positive minimum it is floor(+1), the next
        ' multiple strictly above, so 3/2 gives 4 and 4/2 gives 6.
        Xirs = XV_min / XstepS


        If Xirs <= 0 Then ND_Xmin = Math.Ceiling(Xirs)
        If Xirs > 0 Then ND_Xmin = Math.Floor(Xirs + 1)


        Xmin10 = ND_Xmin * XstepS
        Dim Ymin As Double = (YV_min) / YstepS

        If Ymin <= 0 Then ND_Ymin = Math.Ceiling(Ymin)
        If Ymin > 0 Then ND_Ymin = Math.Floor(Ymin + 1)
        Ymin10 = ND_Ymin * YstepS

        ' X labels run from the first tick up to XV0 in steps of XstepS; with a range of
        ' -0.5..10.5 and step 2 they read 0, 2, 4, 6, 8, 10. The printed values are already
        ' multiplied by XValuesFactor and use default Double formatting.
        If ShowXValues Then
            'X AXE

            Dim i As Integer = 0
            Dim textX As Double = 0


            While True
                textX = Xmin10 + i * XstepS

                Dim XString As String = textX.ToString
                If textX > XV0 Then Exit While

                'Text
                Dim TextWidth1 As Integer = XString.Length * 0.35 * Scale
                ' Same mapping as the series points, written as the first tick's offset from
                ' XV_min plus i whole steps.
                Dim XPos As Integer = MarginLeft + i * XstepS * Factor_X + (Xmin10 - XV_min) * Factor_X

                With Pic.AddText(XString, New clsPoint2D(XPos - TextWidth1, MarginTop - Scale * 0.9))
                    .Color = Color.Black
                    .FontName = "Times New Roman"
                    .FontSize = Scale
                    .RotationAngle = 0
                End With

                'Tick
                With Pic.AddLine(New clsPoint2D(XPos, MarginTop), New clsPoint2D(XPos, MarginTop - 0.5 * Scale))
                    ' Ticks run 0.5×Scale from the frame edge at MarginTop into the margin band,
                    ' away from the plot area.
                    .Color = Color.Black
                    .LineWidth = LineWidth
                    .ScaleWidth = False
                End With

                i = i + 1
            End While
        End If

        'Y Axe
        Dim TextHeight1 As Integer = 0

        ' TextHeight1 ends up holding the widest Y-label estimate, so that the vertical title can
        ' be placed clear of every label.
        If ShowYvalues Then
            Dim i As Integer = 0
            Dim textY As Double = 0
            While True
                textY = Ymin10 + i * YStepS

                Dim YString As String = textY.ToString
                If textY > YV0 Then Exit While

                'Text
                Dim TextH1 As Integer = YString.Length * Scale * 0.8 + Scale
                If TextHeight1 < TextH1 Then TextHeight1 = TextH1
                ' Y positions use the same offset-plus-steps form as X, measured from MarginTop
                ' through Factor_Y.
                Dim YPos As Integer = MarginTop + i * YStepS * Factor_Y + (Ymin10 - YV_min) * Factor_Y
                With Pic.AddText(YString, New clsPoint2D(MarginLeft - TextH1, YPos + Scale * 0.9))
                    .Color = Color.Black
                    .FontName = "Times New Roman"
                    .FontSize = Scale
                    .RotationAngle = 0
                End With

                'Tick
                With Pic.AddLine(New clsPoint2D(MarginLeft, YPos), New clsPoint2D(MarginLeft - Scale * 0.5, YPos))
                    .Color = Color.Black
                    .LineWidth = LineWidth
                    .ScaleWidth = False
                End With
                i = i + 1
            End While
        End If

        'BLACK HORIZONTAL LINE
        'blackline
        If ShowHorizontalOrigin Then
            ' Draws the constant-X line at data value 0, only when 0 lies strictly inside the X
            ' range; its position is the share of the range below 0, e.g. -2..8 puts it 20% of the
            ' plot width past MarginLeft.
            If XV_min < 0 And XV0 > 0 Then
                Dim PosXLine0 As Integer = MarginLeft + (Width - MarginLeft - Legend_width) * (-XV_min / (-XV_min + XV0))
                With Pic.AddLine(New clsPoint2D(PosXLine0, MarginTop), New clsPoint2D(PosXLine0, Height - MarginBottom))
                    .Color = Color.Black
                    .LineWidth = LineWidth
                    .ScaleWidth = False
                End With
            End If

        End If
        If ShowVerticalOrigin Then
            ' Likewise draws the constant-Y line at 0 across the plot width, e.g. a Y range of
            ' -1..3 places it a quarter of the plot height from MarginTop.
            If YV_min < 0 And YV0 > 0 Then
                Dim PosYLine0 As Integer = MarginTop + (Height - MarginTop - MarginBottom) * ((-YV_min) / (-YV_min + YV0))
                With Pic.AddLine(New clsPoint2D(MarginLeft, PosYLine0), New clsPoint2D(Width - Legend_width, PosYLine0))
                    .Color = Color.Black
                    .LineWidth = LineWidth
                    .ScaleWidth = False
                End With
            End If
        End If

        If ShowYvalues And VerticalTitle <> "" Then
            'Vertical  Title of graph
            Dim NChar As Integer = VerticalTitle.Length * Scale * 0.35
            ' Rotated by -90, placed 2×Scale beyond the widest Y label, and shifted along the axis
            ' by 0.35×Scale per character to roughly centre it on the plot height.
            With Pic.AddText(VerticalTitle, New clsPoint2D(MarginLeft - (TextHeight1 + Scale * 2), (Height - MarginBottom - MarginTop) * 0.5 + MarginTop - NChar))
                .Color = Color.Black
                .FontName = "Times New Roman"
                .FontSize = Scale
                .RotationAngle = -90
            End With
        End If
        If ShowXValues And HorizontalTitle <> "" Then
            'HORIZONTAL TITLE
            Dim nchar2 As Integer = HorizontalTitle.Length * Scale * 0.7 * 0.35
            ' Centred on the plot width by 0.245×Scale per character and placed at 1.4×Scale,
            ' beyond the X tick labels, which sit at MarginTop - 0.9×Scale.
            With Pic.AddText(HorizontalTitle, New clsPoint2D(MarginLeft + (Width - Legend_width - MarginLeft) * 0.5 - nchar2, Scale * 1.4))
                .Color = Color.Black
                .FontName = "Times New Roman"
                .FontSize = Scale
                .RotationAngle = 0
            End With
        End If

        ' Chooses a style for each function. Without legends every line is solid at 1.6×LineWidth;
        ' with legends, IDs 0 to 5 get the distinct styles that the legend samples show. IDs 6 and
        ' up get no style of their own from this block. LineWidths and LineTypes, when set,
        ' override the width and type in both branches.
        For function_id = 0 To YValues.Length - 1
            If YValues(function_id) Is Nothing Then Continue For
            Dim MyLineType As New clsLineType
            Dim LineWidth2 As Integer
            If ShowLegends = False Then
                MyLineType.LineType = clsLineType.LineTypes.Solid
                LineWidth2 = 1.6 * LineWidth

                If LineWidths IsNot Nothing Then
                    LineWidth2 = LineWidths(function_id)
                End If

                If LineTypes IsNot Nothing Then
                    MyLineType.LineType = LineTypes(function_id)
                End If
            Else

                If function_id = 0 Then
                    MyLineType.LineType = clsLineType.LineTypes.Solid
                    LineWidth2 = 1.6 * LineWidth
                End If
                If function_id = 1 Then
                    MyLineType.LineType = clsLineType.LineTypes.Solid
                    LineWidth2 = 1 * LineWidth
                End If
                If function_id = 2 Then
                    MyLineType.LineType = clsLineType.LineTypes.Hidden
                    MyLineType.LineTypeScale = Scale * 0.5
                    LineWidth2 = 1 * LineWidth
                End If
                If function_id = 3 Then
                    MyLineType.LineType = clsLineType.LineTypes.Hidden
                    LineWidth2 = 1.4 * LineWidth
                    MyLineType.LineTypeScale = Scale * 0.5
                End If
                If function_id = 4 Then
                    MyLineType.LineType = clsLineType.LineTypes.Solid
                    LineWidth2 = 0.5 * LineWidth
                End If
                If function_id = 5 Then
                    MyLineType.LineType = clsLineType.LineTypes.Hidden
                    LineWidth2 = 0.5 * LineWidth
                    MyLineType.LineTypeScale = Scale * 0.5
                End If
                If LineWidths IsNot Nothing Then
                    LineWidth2 = LineWidths(function_id)
                End If

                If LineTypes IsNot Nothing Then
                    MyLineType.LineType = LineTypes(function_id)
                    MyLineType.LineTypeScale = Scale * 0.5
                End If
            End If

            ' Segments join consecutive points, and a segment is skipped when either of its Y
            ' values is NaN, which leaves a gap; a series with a single point draws nothing.
            For i = 0 To YValues(function_id).Count - 2
                If Not Double.IsNaN(YValues(function_id)(i)) And Not Double.IsNaN(YValues(function_id)(i + 1)) Then
                    Dim kFunc As Double = function_id
                    ' A function with no X list of its own reuses XValues(0), so one X list can
                    ' serve several Y series; the X list used must have at least as many points as
                    ' the Y list.
                    If XValues.Length - 1 < function_id Then kFunc = 0
                    ' Data-to-pixel mapping shared with ticks and dots: margin plus (scaled value
                    ' minus range minimum) times the factor, converted to whole pixels.
                    Dim Xpos1 As Integer = MarginLeft + (XValues(kFunc)(i) * XValuesFactor - XV_min) * Factor_X
                    Dim YPos1 As Integer = MarginTop + (YValues(function_id)(i) * YValuesFactor - YV_min) * Factor_Y
                    Dim Xpos2 As Integer = MarginLeft + (XValues(kFunc)(i + 1) * XValuesFactor - XV_min) * Factor_X
                    Dim YPos2 As Integer = MarginTop + (YValues(function_id)(i + 1) * YValuesFactor - YV_min) * Factor_Y
                    With Pic.AddLine(New clsPoint2D(Xpos1, YPos1), New clsPoint2D(Xpos2, YPos2))
                        .Color = Color.Black
                        .LineWidth = LineWidth2
                        .LineType = MyLineType
                        .ScaleWidth = False
                    End With
                End If
            Next
        Next

        ' Dots are drawn only when both coordinate lists are present; each one is a filled ellipse
        ' sized by DotSize at the point, mapped the same way as the series points.
        If DotsX IsNot Nothing And DotsY IsNot Nothing Then
            '' Drawing the DOTS
            For i = 0 To DotsX.Count - 1
                Dim Xpos1 As Integer = MarginLeft + (DotsX(i) * XValuesFactor - XV_min) * Factor_X
                Dim YPos1 As Integer = MarginTop + (DotsY(i) * YValuesFactor - YV_min) * Factor_Y


                With Pic.AddEllipse(New clsPoint2D(Xpos1, YPos1), DotSize, DotSize)
                    .Color = Color.Black

                    .Fill = True


                End With

            Next

        End If

        ' Every entity must be added before this point: the picture is fitted to the bitmap size,
        ' drawn onto its Graphics, and the bitmap is written as PNG to FilePath.
        Pic.ZoomAll(Width, Height)

        Pic.DrawGraphics(g)
        b.Save(FilePath, ImageFormat.Png)

    End Sub
End Class
