' Hosts a design-check panel for one timber member: it runs a TimberMember design on the shared
' model, lets the user pick a check in ComboBox_TimberRatio, and paints the chosen result in
' PictureBox_Ratios. AnalyzeTimberMember fills the per-check arrays and relabels the combo items
' with their maximum values, and PictureBox_Ratios_Paint reads those arrays to choose a scale and
' a drawing routine. For most checks that is a filled ratio curve along the member, for
' displacements three curves around a centre line, and for vibration and bearing a bar chart. The
' AllowModelUpdate flag stops relabelling and reselecting the combo from starting further
' analyses. UIControl and Beam must be assigned before the control is updated or painted.
#Region "Imports statements"
Imports Timber
Imports JalmeTra
Imports BrimevioFileIO
#End Region

Public Class TimberMemberDesignControl
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

    'Graphical variables
    Private nCurrentMouseX As Integer
    Private nCurrentMouseY As Integer
    Private bMouseIsOnPicBox As Boolean = Nothing
    Private nMouseHoveringOnIndex As Integer = -1
    Private bInvalidStartLocation As Boolean = False

    'Beam objects for the model and for the design
    Private oModelObject As clsBeamTimber = Nothing
    ''' <summary>
    ''' Result of the last successful analysis; Paint reads it directly for the vibration and
    ''' bearing bar charts, so it must stay in step with the curve arrays.
    ''' </summary>
    Private oBeamDesign As TimberMember = Nothing

    'Construction and mouse tracking variables
    Private Const nLeftMargin As Integer = 18
    ''' <summary>
    ''' Pixel margins around the plot area. With a 300 x 200 picture box the plot spans x 18 to 272
    ''' and y 18 to 180, so the plot height is 162.
    ''' </summary>
    Private Const nRightMargin As Integer = 28
    Private Const nTopMargin As Integer = 18
    Private Const nBottomMargin As Integer = 20
    Private Const nArrowExtension As Integer = 15

    'Declares variables for holding displayed results
    Private arrRatioCurve() As Double = Nothing

    ''' <summary>
    ''' The three displacement curves are filled together and only for the displacement checks
    ''' (indices 2 and 5), and the ratio curve is filled for the other indices, so at most one of
    ''' the two kinds is non-null at a time.
    ''' </summary>
    Private arrDisplChCurve() As Double = Nothing
    Private arrDisplFrCurve() As Double = Nothing
    Private arrDisplQPCurve() As Double = Nothing

    'Main classes are public variables 
    Public Beam As clsBeamTimber
    ''' <summary>
    ''' Beam, UIObject and UIControl are assigned by the owner; UIControl is dereferenced without
    ''' null checks in UpdateControl, UpdateLanguage and Paint, so it must be set before any of
    ''' these run.
    ''' </summary>
    Public UIObject As clsUITimberMember

    'UI Control is a public variable
    Public UIControl As StaticsUI

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Stores the UI member object after the designer components exist, so UpdateControl can run an
    ''' analysis as soon as Beam and UIControl are set.
    ''' </summary>
    Public Sub New(ByVal oUIObject As clsUITimberMember)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.UIObject = oUIObject

    End Sub

    ''' <summary>
    ''' Parameterless form needed by the Windows Forms designer; UIObject stays Nothing, and
    ''' UpdateControl then only toggles the flag and the ratio group.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Gate for the combo-box change handler and UpdateModel; while False, selection changes
    ''' neither reanalyse nor repaint.
    ''' </summary>
    Private _bAllowModelUpdate As Boolean = False
    Public Property AllowModelUpdate() As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowModelUpdate = value
        End Set
    End Property

    ''' <summary>
    ''' Path of the report from the last TimberMember design; reset to empty when an analysis
    ''' throws.
    ''' </summary>
    Private _sReportPath As String = ""
    Public Property ReportPath() As String
        Get
            Return _sReportPath
        End Get
        Set(ByVal value As String)
            _sReportPath = value
        End Set
    End Property

    ''' <summary>
    ''' Blocks change events first so that the analysis and the reset to index 0 don't cascade. The
    ''' ratio group is enabled only when the licence flag is set.
    ''' </summary>
    Public Sub UpdateControl()
        Me.AllowModelUpdate = False
        Me.GroupBox_Ratio.Enabled = Me.UIControl.License

        If UIObject IsNot Nothing Then

            ' The analysis runs with the index that is still selected. If nothing is selected yet
            ' (index -1), Case Else loads the moment-Y curve, which matches index 0.
            Me.AnalyzeTimberMember(False)

            ' A successful AnalyzeTimberMember has already set AllowModelUpdate back to True, so
            ' if this assignment changes the index, the change handler runs a second analysis and
            ' invalidates the picture box.
            Me.ComboBox_TimberRatio.SelectedIndex = 0
            Me.AllowModelUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Relabels the group box and reruns the analysis, because the combo item texts are built from
    ''' language lines inside AnalyzeTimberMember.
    ''' </summary>
    Public Sub UpdateLanguage()
        Me.GroupBox_Ratio.Text = Me.UIControl.oLanguage.GiveLine(331) 'Ratio
        Me.AnalyzeTimberMember(False)
    End Sub

    ''' <summary>
    ''' Pushes the member's state to UIControl.UpdateLightMode before reanalysing, and only when
    ''' updates are allowed, so the analysis sees the refreshed model.
    ''' </summary>
    Private Sub UpdateModel()
        'Updates the light mode of the member and the display

        If Me._bAllowModelUpdate = True Then
            Me.UIControl.UpdateLightMode(Me.UIObject)
            Me.AnalyzeTimberMember(False)
        End If

    End Sub

    ''' <summary>
    ''' Empties every displayed result and invalidates the picture box. The next paint then finds
    ''' null arrays, so the curve routines exit early and only axes are drawn.
    ''' </summary>
    Private Sub ClearDisplayedResults()
        Me.arrRatioCurve = Nothing
        Me.arrDisplChCurve = Nothing
        Me.arrDisplFrCurve = Nothing
        Me.arrDisplQPCurve = Nothing
        Me.Label_MaxRatio.Text = ""
        Me.PictureBox_IsOK.BackgroundImage = Nothing
        Me.PictureBox_Ratios.Invalidate()
    End Sub

    ''' <summary>
    ''' Designs the member on a new TimberMember, loads the arrays for the selected check, rewrites
    ''' all twelve combo labels and sets the overall ratio label and OK image. PrintReport = True
    ''' includes charts in the design; False skips them for interactive use. With Beam Nothing
    ''' nothing at all changes.
    ''' </summary>
    Public Sub AnalyzeTimberMember(ByVal PrintReport As Boolean)
        If Beam IsNot Nothing Then

            Try

                ' The curves, the max-ratio label and the OK image are cleared. The previous
                ' oBeamDesign stays as it was.
                If Me.UIControl.ResultsAreValid = False Then
                    'Clear the Analysis
                    Me.ClearDisplayedResults()
                    Return
                End If

                'UPDATE ANALYSIS
                Dim sFilePath As String = clsPaths.GetTempPath
                ' A new GUID appended to the temp folder gives each design run a distinct file
                ' path, so successive analyses do not share one file.
                sFilePath &= Guid.NewGuid.ToString
                oBeamDesign = New TimberMember(Beam, UIControl.DesignCode, sFilePath)
                oBeamDesign.Beam = Beam 'Coupled to the model as clsBeam, not just a clsBeamTimber 
                oBeamDesign.oModel = UIControl.oModel
                oBeamDesign.oUIMember = UIObject
                oBeamDesign.LDB = UIControl.oLDBTimber

                ' The two Ifs are exclusive, so exactly one Design call runs per analysis.
                If PrintReport Then
                    'Generate a report with charts
                    oBeamDesign.Design(True)
                End If

                If PrintReport = False Then
                    'do not include Charts as this is slow and not needed for interactive mode.
                    oBeamDesign.Design(False)
                End If

                ' Copied right after Design, so ReportPath always refers to the latest design
                ' object.
                Me._sReportPath = oBeamDesign.ReportPath

                'Get the arrays
                Me.arrRatioCurve = Nothing
                Me.arrDisplChCurve = Nothing
                Me.arrDisplFrCurve = Nothing
                Me.arrDisplQPCurve = Nothing

                ' Index 10 (vibration) and index 11 (bearing) reach Case Else and load URY, but
                ' Paint draws those two from oBeamDesign directly and never reads arrRatioCurve
                ' for them.
                Select Case Me.ComboBox_TimberRatio.SelectedIndex

                    Case 0 'Moment Y
                        Me.arrRatioCurve = Me.oBeamDesign.URY
                    Case 1   ' Shear Z
                        Me.arrRatioCurve = Me.oBeamDesign.URshearZ

                    Case 2  ' Displ Z
                        Me.arrDisplChCurve = Me.oBeamDesign.DisplacementZCh
                        Me.arrDisplFrCurve = Me.oBeamDesign.DisplacementZFr
                        Me.arrDisplQPCurve = Me.oBeamDesign.DisplacementZQP

                    Case 3  ' Moment Z
                        Me.arrRatioCurve = Me.oBeamDesign.URZ

                    Case 4  'Shear Y
                        Me.arrRatioCurve = Me.oBeamDesign.URshearY

                    Case 5  'Displ Y
                        Me.arrDisplChCurve = Me.oBeamDesign.DisplacementYCh
                        Me.arrDisplFrCurve = Me.oBeamDesign.DisplacementYFr
                        Me.arrDisplQPCurve = Me.oBeamDesign.DisplacementYQP

                    Case 6  'URBiAxial Y & Z
                        Me.arrRatioCurve = Me.oBeamDesign.URBiAxial

                    Case 7  'URBucklingY
                        Me.arrRatioCurve = Me.oBeamDesign.URBuckling

                    Case 8 'URLateralBuckling
                        Me.arrRatioCurve = Me.oBeamDesign.URLateralTorsionalBuckling

                    Case 9 'NormalForce
                        Me.arrRatioCurve = Me.oBeamDesign.URNormalforce

                    Case Else
                        Me.arrRatioCurve = Me.oBeamDesign.URY

                End Select

                'Set the values of the ComboBox_TimberRatio.Items
                Me.AllowModelUpdate = False ' removes the excessive update Analysis events
                ' Each label is the language line plus the maximum as a whole percent: a
                ' MaxURYValue of 0.873 gives 100 * 0.873 = 87.3, formatted "{0:0}" as "87", then "
                ' %)". The combo must already hold at least 12 items; a missing index throws and
                ' the Catch clears the results.
                Me.ComboBox_TimberRatio.Items(0) = Me.UIControl.oLanguage.GiveLine(332) & String.Format("{0:0}", 100 * Me.oBeamDesign.MaxURYValue) & " %)" 'Moment y ( %)
                Me.ComboBox_TimberRatio.Items(1) = Me.UIControl.oLanguage.GiveLine(333) & String.Format("{0:0}", 100 * Me.oBeamDesign.MaxURShearZValue) & " %)" 'Shear z ( %)
                ' Displacement labels show element 1 of the maximum array in millimetres with one
                ' decimal, e.g. 12.46 becomes "12.5 mm)".
                Me.ComboBox_TimberRatio.Items(2) = Me.UIControl.oLanguage.GiveLine(334) & String.Format("{0:0.0}", Me.oBeamDesign.DisplacementZMax(1)) & " mm)" 'Displ z ( mm)
                Me.ComboBox_TimberRatio.Items(3) = Me.UIControl.oLanguage.GiveLine(335) & String.Format("{0:0}", 100 * Me.oBeamDesign.MaxURZValue) & " %)" 'Moment z ( %)
                Me.ComboBox_TimberRatio.Items(4) = Me.UIControl.oLanguage.GiveLine(336) & String.Format("{0:0}", 100 * Me.oBeamDesign.MaxURShearYValue) & " %)" 'Shear y ( %)
                Me.ComboBox_TimberRatio.Items(5) = Me.UIControl.oLanguage.GiveLine(337) & String.Format("{0:0.0}", Me.oBeamDesign.DisplacementYMax(1)) & " mm)" 'Displ y ( mm)
                Me.ComboBox_TimberRatio.Items(6) = Me.UIControl.oLanguage.GiveLine(338) & String.Format("{0:0}", 100 * Me.oBeamDesign.MaxURBiAxialValue) & " %)" 'Comb. bending y&z ( %)
                Me.ComboBox_TimberRatio.Items(7) = Me.UIControl.oLanguage.GiveLine(339) & String.Format("{0:0}", 100 * Me.oBeamDesign.MaxURBucklingValue) & " %)" 'Buckling y  ( %)
                Me.ComboBox_TimberRatio.Items(8) = Me.UIControl.oLanguage.GiveLine(341) & String.Format("{0:0}", 100 * Me.oBeamDesign.MaxURLateralTorsionalBucklingValue) & " %)" 'Lateral buckling  ( %)
                Me.ComboBox_TimberRatio.Items(9) = Me.UIControl.oLanguage.GiveLine(342) & String.Format("{0:0}", 100 * Me.oBeamDesign.MaxURNormalForceValue) & " %)" 'Normal force       ( %)
                Me.ComboBox_TimberRatio.Items(10) = Me.UIControl.oLanguage.GiveLine(340) & String.Format("{0:0}", 100 * Me.oBeamDesign.URVibration) & " %)" 'Vibration         ( %)
                Me.ComboBox_TimberRatio.Items(11) = Me.UIControl.oLanguage.GiveLine(355) & String.Format("{0:0}", 100 * Me.oBeamDesign.URBearing) & " %)" 'Bearing              ( %)

                ' Re-enabled only on this success path. If anything between the flag being cleared
                ' and this line throws, the flag stays False and combo selection changes are
                ' ignored until UpdateControl runs.
                Me.AllowModelUpdate = True  'After the combobox has been established, it allows for model updates inside the combobox selected index changed event 
                Me.Label_MaxRatio.Text = String.Format("{0:0}", 100 * Me.oBeamDesign.UR) & " %"

                ' Shows OK or NOT: Green Checkmark or red cross.
                If Me.oBeamDesign.UR > 1.0 Then
                    'is NOT OK
                    Me.PictureBox_IsOK.BackgroundImage = Me.ImageList_OK_notOK.Images("NotOK.png")
                End If
                ' Two separate tests rather than If/Else: a NaN UR satisfies neither, so the
                ' previous image stays.
                If Me.oBeamDesign.UR <= 1.0 Then
                    'is OK
                    Me.PictureBox_IsOK.BackgroundImage = Me.ImageList_OK_notOK.Images("OK.png")
                End If


            Catch ex As Exception
                'Clear the Report
                Me._sReportPath = ""
                ' Any failure in setup, design or labelling clears the report path and all
                ' displayed results, but keeps the old oBeamDesign.
                Me.ClearDisplayedResults()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Plots one displacement curve around the horizontal centre line of the plot, with positive
    ''' values drawn upward, because screen y grows downward and the value is subtracted from the
    ''' centre.
    ''' </summary>
    Private Sub DrawDisplacementDiagram(ByVal g As Graphics, ByVal arrValues() As Double, ByVal oLineColor As Color, ByVal sDiagramName As String, ByVal nMaxValue As Double, _
                                        ByVal nYScale As Double)

        Dim nPicBoxHeight As Integer = Me.PictureBox_Ratios.Height
        Dim nPicBoxWidth As Integer = Me.PictureBox_Ratios.Width

        Dim sbBLACK As SolidBrush = New SolidBrush(Color.Black)

        Dim format As New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        ' Guards against the displacement arrays being unset when no displacement check has been
        ' analysed.
        If arrValues Is Nothing Then Exit Sub

        Dim nMaxIndex As Integer = arrValues.GetUpperBound(0)

        Dim arrPoints(nMaxIndex) As Point
        ' With a 200 px high box the centre is 18 + (200 - 18 - 20) / 2 = 99, the same line
        ' DrawDisplacementAxis uses for its horizontal axis.
        Dim nXCenterLine As Integer = nTopMargin + (nPicBoxHeight - nTopMargin - nBottomMargin) / 2

        ' The plot width is split into nMaxIndex equal steps so the first value lands on the left
        ' margin and the last on the right edge. With width 300 and 11 values the step is 254 / 10
        ' = 25.4 px.
        Dim nXScale As Double = (nPicBoxWidth - nTopMargin - nRightMargin) / nMaxIndex

        For i As Integer = 0 To nMaxIndex
            ' Doubles are rounded to whole pixels when the Point is built. For example, value 5 mm
            ' with scale 6.48 gives y = 99 - 32.4, which becomes 67.
            Dim pTo As New Point(nLeftMargin + i * nXScale, nXCenterLine - arrValues(i) * nYScale)
            arrPoints(i) = pTo
        Next

        Using oCurvePen As New Pen(oLineColor)
            g.DrawCurve(oCurvePen, arrPoints)
        End Using
        sbBLACK.Dispose()
        format.Dispose()

    End Sub

    ''' <summary>
    ''' Fills the area under the ratio curve as a closed polygon that starts and ends on the
    ''' baseline. When a ratio passes 1, the full area is filled red and a second polygon, capped at
    ''' the 100% line, is painted grey over it, so only the part above 100% stays red.
    ''' </summary>
    Private Sub DrawSteelBeamRatio(ByVal g As Graphics, ByVal nYScale As Double, ByVal nLargestValue As Double)

        Dim nPicBoxHeight As Integer = Me.PictureBox_Ratios.Height
        Dim nPicBoxWidth As Integer = Me.PictureBox_Ratios.Width

        Dim sbBLACK As SolidBrush = New SolidBrush(Color.Black)

        Dim format As New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        If arrRatioCurve Is Nothing Then Exit Sub

        Dim nMaxIndex As Integer = arrRatioCurve.GetUpperBound(0)

        ' Two slots more than the curve: index 0 and the last index hold the baseline corners that
        ' close the polygon.
        Dim arrPoints((nMaxIndex + 2)) As Point
        Dim arrPoints2((nMaxIndex + 2)) As Point
        Dim nXScale As Double = (nPicBoxWidth - nTopMargin - nRightMargin) / nMaxIndex
        ' Both polygons begin at the bottom-left of the plot area; the curve points follow from
        ' index 1.
        arrPoints(0) = New Point(nLeftMargin, nPicBoxHeight - nBottomMargin)
        arrPoints2(0) = New Point(nLeftMargin, nPicBoxHeight - nBottomMargin)
        Dim nCurrentLargest As Double = 0

        For i As Integer = 0 To nMaxIndex
            If arrRatioCurve(i) > nCurrentLargest Then
                nCurrentLargest = arrRatioCurve(i)
            End If
            Dim pTo As New Point(nLeftMargin + i * nXScale, nPicBoxHeight - nBottomMargin - arrRatioCurve(i) * nYScale)
            arrPoints(i + 1) = pTo
            ' Ratios above 1 are capped at the 100% height in the grey polygon. With a largest
            ' ratio of 1.3 and a 162 px plot, nYScale is about 124.6, so the cap sits at 180 -
            ' 124.6, about 55, while the peak reaches 18.
            If arrRatioCurve(i) > 1 Then
                arrPoints2(i + 1) = New Point(nLeftMargin + i * nXScale, nPicBoxHeight - nBottomMargin - 1 * nYScale)
            Else
                arrPoints2(i + 1) = pTo
            End If
        Next
        ' Closes both polygons at the bottom-right corner, x = width - 28, which is also where the
        ' last curve point lies.
        arrPoints(nMaxIndex + 2) = New Point(nPicBoxWidth - nRightMargin, nPicBoxHeight - nBottomMargin)
        arrPoints2(nMaxIndex + 2) = arrPoints(nMaxIndex + 2)

        Dim sbStandard As SolidBrush = New SolidBrush(Color.FromArgb(255, 200, 200, 200))
        Dim sbNotOK As SolidBrush = New SolidBrush(Color.FromArgb(255, 255, 100, 100))

        ' Paint starts nLargestValue at 1.0 and only raises it, so exactly 1.0 means no ratio
        ' exceeded 100% and one grey fill is enough.
        If nLargestValue = 1.0 Then
            g.FillPolygon(sbStandard, arrPoints)
        Else
            g.FillPolygon(sbNotOK, arrPoints)
            g.FillPolygon(sbStandard, arrPoints2)
        End If
        sbStandard.Dispose()
        sbNotOK.Dispose()
        sbBLACK.Dispose()
        format.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a bar chart of the given ratios with a label below each bar; Ratios and Descriptions
    ''' are read in parallel by position, so Descriptions must not be longer than Ratios. The margin
    ''' parameters shadow the class constants, and Paint passes the same values.
    ''' </summary>
    Private Sub DrawDiagrams(ByVal Ratios As List(Of Double), ByVal Descriptions As List(Of String), _
                             ByVal g As Graphics, ByVal nPicBoxWidth As Integer, ByVal nPicBoxHeight As Integer, _
                             ByVal nLeftMargin As Integer, ByVal nRightMargin As Integer, ByVal nTopMargin As Integer, ByVal nBottomMargin As Integer) 
        'outsource the graphics plot here into a different function

        Dim smallFont As Font = New Font("Sans Serif", 7)
        Dim smallPen As Pen = New Pen(Color.Black)
        Dim smallPen2 As Pen = New Pen(Color.LightGray)
        Dim smallPen3 As Pen = New Pen(Color.LightGray)

        Dim format As New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        ' With an empty list the largest stays 0, the scale falls back to 100%, and only axes and
        ' markers are drawn.
        Dim nLargest As Double = 0
        For Each ratio As Double In Ratios
            'Get Largest number
            If ratio > nLargest Then nLargest = ratio
        Next

        Dim nBarWidth As Integer = 10  'the dx width of each rectangle
        Dim nLargestBar As Double = nLargest
        Dim nBarSpacing As Integer = 48

        'create Shared brushes here two colors
        'Outer rectangle color brush
        Dim sbStandard As SolidBrush = New SolidBrush(Color.FromArgb(255, 200, 200, 200))


        'Inner rectangle color brush
        Dim sbNotOK As SolidBrush = New SolidBrush(Color.FromArgb(255, 255, 100, 100))

        'Draws the Vertical and horizontal lines

        g.DrawLine(smallPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nPicBoxWidth - nRightMargin + nArrowExtension, nPicBoxHeight - nBottomMargin)
        ' Only the vertical axis gets an arrow head here; the horizontal axis is a plain line
        ' extended past the right margin.
        g.DrawLine(smallPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nLeftMargin, nTopMargin - nArrowExtension)

        'Draw Triangle corners
        Dim arrPoints(2) As Point
        arrPoints(0) = New Point(nLeftMargin, nTopMargin - nArrowExtension)
        arrPoints(1) = New Point(nLeftMargin - 3, nTopMargin + 10 - nArrowExtension)
        arrPoints(2) = New Point(nLeftMargin + 3, nTopMargin + 10 - nArrowExtension)
        g.FillPolygon(Brushes.Black, arrPoints)

        'Draw Axis labels
        'Y axis
        Dim OffsetX As Integer = nLeftMargin - 8
        Dim OffsetY As Integer = nTopMargin + (nPicBoxHeight - nTopMargin - nBottomMargin) / 2

        ' Rotation is appended first and translation second, so the text drawn at (0,0) is turned
        ' to read upward and then moved to the left of the plot, halfway up; ResetTransform keeps
        ' later drawing unrotated.
        g.RotateTransform(-90, Drawing2D.MatrixOrder.Append)               'performs a transformation
        g.TranslateTransform(OffsetX, OffsetY, Drawing2D.MatrixOrder.Append)
        g.DrawString(UIControl.oLanguage.GiveLine(287), smallFont, Brushes.Black, 0, 0, format)
        g.ResetTransform()

        Dim nScaleY As Double
        ' The vertical range is at least 100%, so ratios below 1 never stretch to the top of the
        ' plot.
        If nLargestBar <= 1.0 Then
            nScaleY = 1.0
        Else
            nScaleY = nLargestBar
        End If
        Dim nYScale As Double = (nPicBoxHeight - nTopMargin - nBottomMargin) / nScaleY
        Dim format2 As New StringFormat
        format2.Alignment = StringAlignment.Far
        format2.LineAlignment = StringAlignment.Center 'Top

        'nYScale
        Dim ScaleMarker As Integer

        ' Up to 100% the grid is fixed at 25, 50, 75 and 100%. Above it there is a 100% line plus
        ' one line per ratio, so each bar's own value is labelled at the right edge.
        If nLargestBar <= 1.0 Then
            For i As Double = 0.25 To 1 Step 0.25
                ScaleMarker = nPicBoxHeight - nBottomMargin - i * nYScale
                g.DrawLine(Pens.LightGray, nLeftMargin, ScaleMarker, nPicBoxWidth - nRightMargin, ScaleMarker)
                g.DrawString(String.Format("{0:0}", i * 100) & "%", smallFont, Brushes.Black, nPicBoxWidth - 2, ScaleMarker, format2)
            Next
        Else
            ScaleMarker = nPicBoxHeight - nBottomMargin - 1 * nYScale
            g.DrawLine(Pens.LightGray, nLeftMargin, ScaleMarker, nPicBoxWidth - nRightMargin, ScaleMarker)
            g.DrawString(String.Format("{0:0}", 100) & "%", smallFont, Brushes.Black, nPicBoxWidth - 2, ScaleMarker, format2)
            For i As Integer = 0 To Ratios.Count - 1
                ScaleMarker = nPicBoxHeight - nBottomMargin - nYScale * Ratios(i)
                g.DrawLine(Pens.LightGray, nLeftMargin, ScaleMarker, nPicBoxWidth - nRightMargin, ScaleMarker)
                g.DrawString(String.Format("{0:0}", Ratios(i) * 100) & "%", smallFont, Brushes.Black, nPicBoxWidth - 2, ScaleMarker, format2)
            Next
        End If

        Dim startX As Double = 0

        Dim nBarSeparation As Integer = 0

        Dim ExtraHeightX As Integer
        Dim TotalHeightY As Integer

        Dim arrPoints2(3) As Point
        Dim arrPoints3(3) As Point
        Dim nXvalue As Integer

        For Each sDescription As String In Descriptions

            ' Bars sit 48 px apart starting half a spacing in: bar 0 spans x 42 to 52 and bar 1
            ' spans 90 to 100.
            startX = nLeftMargin + nBarSpacing * 0.5 + nBarSpacing * nBarSeparation

            ' A ratio cannot exceed nLargestBar, so both branches give the top of the bar at the
            ' ratio's own height.
            If Ratios(nBarSeparation) < nLargestBar Then
                ExtraHeightX = nPicBoxHeight - nBottomMargin - nYScale * Ratios(nBarSeparation)
                TotalHeightY = nPicBoxHeight - nBottomMargin
            Else
                ExtraHeightX = nPicBoxHeight - nBottomMargin - nYScale * nLargestBar
                TotalHeightY = nPicBoxHeight - nBottomMargin
            End If

            ' A ratio up to 1 gives one grey bar. Above 1 the grey part stops at the 100% line and
            ' a red part continues to the ratio; e.g. 1.4 with scale 162 / 1.4 puts the boundary
            ' at 180 - 115.7, about 64.
            If Ratios(nBarSeparation) <= 1.0 Then
                arrPoints2(0) = New Point(startX, TotalHeightY)
                arrPoints2(1) = New Point(startX + nBarWidth, TotalHeightY)
                arrPoints2(2) = New Point(startX + nBarWidth, ExtraHeightX)
                arrPoints2(3) = New Point(startX, ExtraHeightX)
                ' Shrinking the red polygon to one element marks it as absent; the Length test
                ' below then skips the red fill.
                ReDim arrPoints3(0)
            Else
                arrPoints2(0) = New Point(startX, TotalHeightY)
                arrPoints2(1) = New Point(startX + nBarWidth, TotalHeightY)
                arrPoints2(2) = New Point(startX + nBarWidth, TotalHeightY - nYScale)
                arrPoints2(3) = New Point(startX, TotalHeightY - nYScale)

                ReDim arrPoints3(3)
                arrPoints3(0) = New Point(startX, TotalHeightY - nYScale)
                arrPoints3(1) = New Point(startX + nBarWidth, TotalHeightY - nYScale)
                arrPoints3(2) = New Point(startX + nBarWidth, ExtraHeightX)
                arrPoints3(3) = New Point(startX, ExtraHeightX)
            End If

            g.FillPolygon(sbStandard, arrPoints2)
            If arrPoints3.Length > 1 Then g.FillPolygon(sbNotOK, arrPoints3)

            nXvalue = startX + nBarWidth * 0.5
            g.DrawString(Descriptions(nBarSeparation), smallFont, Brushes.Black, nXvalue, nPicBoxHeight - nBottomMargin + 8, format)

            nBarSeparation += 1
        Next

        smallFont.Dispose()
        smallPen.Dispose()
        smallPen2.Dispose()
        smallPen3.Dispose()
        sbStandard.Dispose()
        sbNotOK.Dispose()
        format.Dispose()
        format2.Dispose()

    End Sub

    ''' <summary>
    ''' Chooses the vertical scale from the selected check, then draws: bar charts for vibration and
    ''' bearing directly, and curves plus axes for the ratio and displacement checks.
    ''' </summary>
    Private Sub PictureBox_Ratios_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Ratios.Paint

        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' Without a model there is nothing to draw, so the surface stays blank.
        If Me.UIControl.oModel Is Nothing Then Exit Sub

        ' Find out if ratio to plot is
        ' Moment
        ' Shear
        ' or displacement
        ' Then plot differently

        If Me.oModelObject Is Nothing Then
            ' Resolved once by the UI object's name and cached; Paint reads its Length on every
            ' call, so the element must exist in the model.
            Me.oModelObject = CType(Me.UIControl.oModel.GetElement(Me.UIObject.Name, "clsBeamTimber"), clsBeamTimber)
        End If
        Dim nLength As Double = oModelObject.Length

        ' Draw the Bargraph

        Dim nPicBoxHeight As Integer = Me.PictureBox_Ratios.Height
        Dim nPicBoxWidth As Integer = Me.PictureBox_Ratios.Width

        Dim nXaxisLenth As Integer = nPicBoxWidth - nLeftMargin - nRightMargin
        Dim nYaxisLength As Integer = nPicBoxHeight - nBottomMargin - nTopMargin
        ' Starting at 1.0 keeps 100% as the minimum top of the ratio scale.
        Dim nLargestRatio As Double = 1.0
        Dim nYScale As Double = 0

        Select Case Me.ComboBox_TimberRatio.SelectedIndex

            Case 0, 1, 3, 4, 6, 7, 8, 9   'Moments and shear

                If Me.arrRatioCurve IsNot Nothing Then
                    For Each ratio As Double In Me.arrRatioCurve
                        If ratio > nLargestRatio Then nLargestRatio = ratio
                    Next
                End If

                ' The largest ratio fills the full plot height; e.g. a peak of 1.3 puts the 100%
                ' line at 1 / 1.3, about 77% of the height.
                nYScale = (nPicBoxHeight - nTopMargin - nBottomMargin) / nLargestRatio

            Case 2, 5 'Displacement Z or Y

                If Me.arrDisplChCurve IsNot Nothing Then

                    ' A floor of 0.001 keeps the scale finite when every displacement is zero.
                    nLargestRatio = 1 / 1000

                    For Each Displacement As Double In Me.arrDisplChCurve
                        If Math.Abs(Displacement) > nLargestRatio Then nLargestRatio = Math.Abs(Displacement)
                    Next
                    For Each Displacement As Double In Me.arrDisplFrCurve
                        If Math.Abs(Displacement) > nLargestRatio Then nLargestRatio = Math.Abs(Displacement)
                    Next
                    For Each Displacement As Double In Me.arrDisplQPCurve
                        If Math.Abs(Displacement) > nLargestRatio Then nLargestRatio = Math.Abs(Displacement)
                    Next
                    ' Half the plot height is used per direction so both +max and -max fit about
                    ' the centre line: a 12.5 mm peak in a 162 px plot gives 6.48 px per mm and
                    ' reaches exactly the top margin. The Fr and QP arrays are read without null
                    ' checks, which holds because AnalyzeTimberMember fills all three together.
                    nYScale = (nPicBoxHeight - nTopMargin - nBottomMargin) / (nLargestRatio * 2)

                End If

            ' Two fixed bars, deflection and frequency ratio, with hard-coded English labels
            ' rather than language lines.
            Case 10 'Vibration Frequency

                Dim oRatios As List(Of Double) = New List(Of Double)
                Dim oDiscriptions As List(Of String) = New List(Of String)
                If oBeamDesign IsNot Nothing Then
                    oRatios.Add(oBeamDesign.URVibrationDeflection)
                    oRatios.Add(oBeamDesign.URVibrationFrequency)
                    oDiscriptions.Add("Vibr., defl.")
                    oDiscriptions.Add("Vibr., freq.")
                    DrawDiagrams(oRatios, oDiscriptions, g, nPicBoxWidth, nPicBoxHeight, nLeftMargin, nRightMargin, nTopMargin, nBottomMargin)
                End If

            ' One bar per bearing check of the last design, labelled with the check's name.
            Case 11 'Bearing check

                Dim oRatios As List(Of Double) = New List(Of Double)
                Dim oDiscriptions As List(Of String) = New List(Of String)
                If oBeamDesign IsNot Nothing Then

                    For Each oBearingCheck As TimberMember.BearingCheck In oBeamDesign.BearingChecks
                        oRatios.Add(oBearingCheck.UR)
                        oDiscriptions.Add(oBearingCheck.CheckName)
                    Next
                    DrawDiagrams(oRatios, oDiscriptions, g, nPicBoxWidth, nPicBoxHeight, nLeftMargin, nRightMargin, nTopMargin, nBottomMargin)
                End If

        End Select

        Dim pen1 As Pen = New Pen(System.Drawing.Color.Black)

        ' Indices 10 and 11 are already complete. For the ratio checks the fill comes before the
        ' axes so the axis lines stay visible over it.
        Select Case Me.ComboBox_TimberRatio.SelectedIndex
            Case 0, 1, 3, 4, 6, 7, 8, 9
                DrawSteelBeamRatio(g, nYScale, nLargestRatio)
                DrawRatioAxis(g, nPicBoxWidth, nPicBoxHeight, nLeftMargin, nRightMargin, nTopMargin, nBottomMargin, nLargestRatio)

            Case 2, 5 ' Displacement Z = 2 or y = 5
                DrawDisplacementAxis(g, nPicBoxWidth, nPicBoxHeight, nLeftMargin, nRightMargin, nTopMargin, nBottomMargin, nLargestRatio, nYScale)
                DrawDisplacementDiagram(g, Me.arrDisplChCurve, Color.Red, UIControl.oLanguage.GiveLine(456), nLargestRatio, nYScale)
                DrawDisplacementDiagram(g, Me.arrDisplFrCurve, Color.Green, UIControl.oLanguage.GiveLine(457), nLargestRatio, nYScale)
                DrawDisplacementDiagram(g, Me.arrDisplQPCurve, Color.Blue, UIControl.oLanguage.GiveLine(458), nLargestRatio, nYScale)
        End Select

    End Sub

    ''' <summary>
    ''' Draws the axes for displacement plots: a horizontal axis on the centre line, a vertical
    ''' axis, a rotated axis title, the plus and minus limit markers and a colour legend for the
    ''' three curves.
    ''' </summary>
    Private Sub DrawDisplacementAxis(ByVal g As Graphics, ByVal nPicBoxWidth As Integer, ByVal nPicBoxHeight As Integer, ByVal nLeftMargin As Integer, _
                                     ByVal nRightMargin As Integer, ByVal nTopMargin As Integer, ByVal nBottomMargin As Integer, ByVal nMaxValue As Double, ByVal nYScale As Double)

        Dim oPen As Pen = New Pen(Color.Black)
        ' Must match the centre line computed in DrawDisplacementDiagram so the curves sit on this
        ' axis.
        Dim nXCenterLine As Integer = nTopMargin + (nPicBoxHeight - nTopMargin - nBottomMargin) / 2
        g.DrawLine(oPen, nLeftMargin, nXCenterLine, nPicBoxWidth - nRightMargin + nArrowExtension, nXCenterLine)
        Dim arrPoints(2) As Point
        arrPoints(0) = New Point(nPicBoxWidth - nRightMargin + nArrowExtension, nXCenterLine)
        arrPoints(1) = New Point(nPicBoxWidth - nRightMargin - 10 + nArrowExtension, nXCenterLine - 3)
        arrPoints(2) = New Point(nPicBoxWidth - nRightMargin - 10 + nArrowExtension, nXCenterLine + 3)
        g.FillPolygon(Brushes.Black, arrPoints)
        g.DrawLine(oPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nLeftMargin, nTopMargin - nArrowExtension)
        g.DrawLine(Pens.LightGray, nPicBoxWidth - nRightMargin, nPicBoxHeight - nBottomMargin, nPicBoxWidth - nRightMargin, nTopMargin)
        arrPoints(0) = New Point(nLeftMargin, nTopMargin - nArrowExtension)
        arrPoints(1) = New Point(nLeftMargin - 3, nTopMargin + 10 - nArrowExtension)
        arrPoints(2) = New Point(nLeftMargin + 3, nTopMargin + 10 - nArrowExtension)
        g.FillPolygon(Brushes.Black, arrPoints)

        'Draw labels
        Dim oSmallFont As New Font("Sans Serif", 7)

        Dim format As New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        'Y axis
        Dim OffsetX As Integer = nLeftMargin - 8
        Dim OffsetY As Integer = nTopMargin + (nPicBoxHeight - nTopMargin - nBottomMargin) / 2

        g.RotateTransform(-90, Drawing2D.MatrixOrder.Append)               'performs a transformation
        g.TranslateTransform(OffsetX, OffsetY, Drawing2D.MatrixOrder.Append)
        g.DrawString(UIControl.oLanguage.GiveLine(354), oSmallFont, Brushes.Black, 0, 0, format) 'translation
        g.ResetTransform()

        'Draw Scale Markers
        Dim format2 As New StringFormat
        format2.Alignment = StringAlignment.Far
        format2.LineAlignment = StringAlignment.Center 'Top

        ' With the scale Paint passes, the markers fall on the top margin and the baseline (99 -
        ' 81 = 18 and 99 + 81 = 180 for a 200 px box). When no displacement data is loaded the
        ' scale is 0, and both markers collapse onto the centre line.
        Dim YVal As Integer = nXCenterLine - nYScale * nMaxValue
        g.DrawLine(Pens.LightGray, nLeftMargin, YVal, nPicBoxWidth - nRightMargin, YVal)
        g.DrawString(String.Format("{0:0.00}", nMaxValue), oSmallFont, Brushes.Black, nPicBoxWidth - 2, YVal, format2)

        'Lower scale marker
        YVal = nXCenterLine + nYScale * nMaxValue
        g.DrawLine(Pens.LightGray, nLeftMargin, YVal, nPicBoxWidth - nRightMargin, YVal)
        g.DrawString(String.Format("{0:0.00}", -nMaxValue), oSmallFont, Brushes.Black, nPicBoxWidth - 2, YVal, format2)

        'Draw the colour legend
        Dim XOrigo As Integer = TimberMemberDesignControl.nBottomMargin

        Dim format3 As New StringFormat
        format3.LineAlignment = StringAlignment.Center
        ' Legend entries are 45 px apart starting at x = 20: each is a 20 px coloured line
        ' followed by its label, all 9 px above the bottom edge.
        Using oLegendFont As New Font("Arial", 7), oRedPen As New Pen(Color.Red, 2), oGreenPen As New Pen(Color.Green, 2), oBluePen As New Pen(Color.Blue, 2)
            g.DrawLine(oRedPen, XOrigo, nPicBoxHeight - 9, XOrigo + TimberMemberDesignControl.nBottomMargin, nPicBoxHeight - 9)
            g.DrawString(UIControl.oLanguage.GiveLine(459), oLegendFont, Brushes.Black, XOrigo + TimberMemberDesignControl.nBottomMargin, nPicBoxHeight - 9, format3)
            g.DrawLine(oGreenPen, XOrigo + 45, nPicBoxHeight - 9, XOrigo + TimberMemberDesignControl.nBottomMargin + 45, nPicBoxHeight - 9)
            g.DrawString(UIControl.oLanguage.GiveLine(460), oLegendFont, Brushes.Black, XOrigo + TimberMemberDesignControl.nBottomMargin + 45, nPicBoxHeight - 9, format3)
            g.DrawLine(oBluePen, XOrigo + 90, nPicBoxHeight - 9, XOrigo + TimberMemberDesignControl.nBottomMargin + 90, nPicBoxHeight - 9)
            g.DrawString(UIControl.oLanguage.GiveLine(461), oLegendFont, Brushes.Black, XOrigo + TimberMemberDesignControl.nBottomMargin + 90, nPicBoxHeight - 9, format3)
        End Using
        format3.Dispose()
        format2.Dispose()
        format.Dispose()
        oSmallFont.Dispose()
        oPen.Dispose()


    End Sub

    ''' <summary>
    ''' Draws the axes for ratio plots: both axes with arrow heads, a grey right boundary, centred
    ''' axis titles and percentage grid lines matching the scale used by DrawSteelBeamRatio.
    ''' </summary>
    Private Sub DrawRatioAxis(ByVal g As Graphics, ByVal nPicBoxWidth As Integer, ByVal nPicBoxHeight As Integer, ByVal nLeftMargin As Integer, _
                              ByVal nRightMargin As Integer, ByVal nTopMargin As Integer, ByVal nBottomMargin As Integer, ByVal nLargestValue As Double)

        Dim oPen As Pen = New Pen(Color.Black)

        ' The horizontal axis runs 15 px past the plot so its arrow head clears the right boundary
        ' line.
        g.DrawLine(oPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nPicBoxWidth - nRightMargin + nArrowExtension, nPicBoxHeight - nBottomMargin)

        Dim arrPoints(2) As Point
        arrPoints(0) = New Point(nPicBoxWidth - nRightMargin + nArrowExtension, nPicBoxHeight - nBottomMargin)
        arrPoints(1) = New Point(nPicBoxWidth - nRightMargin - 10 + nArrowExtension, nPicBoxHeight - nBottomMargin - 3)
        arrPoints(2) = New Point(nPicBoxWidth - nRightMargin - 10 + nArrowExtension, nPicBoxHeight - nBottomMargin + 3)

        g.FillPolygon(Brushes.Black, arrPoints)

        g.DrawLine(oPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nLeftMargin, nTopMargin - nArrowExtension)
        g.DrawLine(Pens.LightGray, nPicBoxWidth - nRightMargin, nPicBoxHeight - nBottomMargin, nPicBoxWidth - nRightMargin, nTopMargin)

        arrPoints(0) = New Point(nLeftMargin, nTopMargin - nArrowExtension)
        arrPoints(1) = New Point(nLeftMargin - 3, nTopMargin + 10 - nArrowExtension)
        arrPoints(2) = New Point(nLeftMargin + 3, nTopMargin + 10 - nArrowExtension)

        g.FillPolygon(Brushes.Black, arrPoints)

        'Draw labels
        Dim oSmallFont As New Font("Sans Serif", 7)

        Dim format As New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center
        'X axis
        g.DrawString(UIControl.oLanguage.GiveLine(286), oSmallFont, Brushes.Black, (nLeftMargin + (nPicBoxWidth - nLeftMargin - nRightMargin) / 2), nPicBoxHeight - nBottomMargin + 8, format)

        'Y axis
        Dim OffsetX As Integer = nLeftMargin - 8
        Dim OffsetY As Integer = nTopMargin + (nPicBoxHeight - nTopMargin - nBottomMargin) / 2

        g.RotateTransform(-90, Drawing2D.MatrixOrder.Append)               'performs a transformation
        g.TranslateTransform(OffsetX, OffsetY, Drawing2D.MatrixOrder.Append)
        g.DrawString(UIControl.oLanguage.GiveLine(287), oSmallFont, Brushes.Black, 0, 0, format)   'translation
        g.ResetTransform()

        'Draw Scale Markers
        Dim nYScale As Double = (nPicBoxHeight - nTopMargin - nBottomMargin) / nLargestValue

        Dim format2 As New StringFormat
        format2.Alignment = StringAlignment.Far
        format2.LineAlignment = StringAlignment.Center 'Top

        Dim ScaleMarker As Integer

        ' Paint never passes less than 1.0, so this branch means no ratio exceeded 100%. Otherwise
        ' only two lines are drawn: 100% and the largest ratio, which sits at the top margin.
        If nLargestValue <= 1.0 Then
            For i As Double = 0.25 To 1 Step 0.25
                ScaleMarker = nPicBoxHeight - nBottomMargin - i * nYScale
                g.DrawLine(Pens.LightGray, nLeftMargin, ScaleMarker, nPicBoxWidth - nRightMargin, ScaleMarker)
                g.DrawString(String.Format("{0:0}", i * 100) & "%", oSmallFont, Brushes.Black, nPicBoxWidth - 2, ScaleMarker, format2)
            Next
        Else
            ScaleMarker = nPicBoxHeight - nBottomMargin - 1 * nYScale
            g.DrawLine(Pens.LightGray, nLeftMargin, ScaleMarker, nPicBoxWidth - nRightMargin, ScaleMarker)
            g.DrawString("100%", oSmallFont, Brushes.Black, nPicBoxWidth - 2, ScaleMarker, format2)
            ScaleMarker = nPicBoxHeight - nBottomMargin - nLargestValue * nYScale
            g.DrawLine(Pens.LightGray, nLeftMargin, ScaleMarker, nPicBoxWidth - nRightMargin, ScaleMarker)
            g.DrawString(String.Format("{0:0}", nLargestValue * 100) & "%", oSmallFont, Brushes.Black, nPicBoxWidth - 2, ScaleMarker, format2)

        End If

        format2.Dispose()
        format.Dispose()
        oSmallFont.Dispose()
        oPen.Dispose()

    End Sub

    ''' <summary>
    ''' Reanalyses on every allowed selection change because the arrays for the newly chosen check
    ''' are only loaded inside AnalyzeTimberMember; the invalidate then repaints with them.
    ''' </summary>
    Private Sub ComboBox_SteelRatio_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_TimberRatio.SelectedIndexChanged

        If Me.AllowModelUpdate = True Then
            Me.AnalyzeTimberMember(False)
            Me.PictureBox_Ratios.Invalidate()
        End If

    End Sub

    Private Sub ComboBox_TryProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub PictureBox_Ratios_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles PictureBox_Ratios.PreviewKeyDown

    End Sub

    Private Sub TimberMemberDesignControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint


    End Sub

End Class
