' Runs a steel member design check for one beam and plots the selected result in a picture box,
' with a combo box choosing among utilisation curves, displacements, buckling bars and stress
' curves. UpdateControl, UpdateLanguage and the combo's change handler all go through
' AnalyzeSteelMember. It builds a new design object, keeps only the result arrays for the current
' selection in the class's curve fields and stress lists, and rewrites every combo item with its
' maximum. The Paint handler then reads those fields, picks a y scale from the largest value, and
' hands off to the matching drawing helpers for fill, axes, gridlines and legend. The
' AllowModelUpdate flag is lowered whenever code itself changes the combo, so those changes do not
' start another analysis. UIControl, UIObject and Beam must all be set before an update or repaint
' does anything useful.
Imports System.Drawing.Drawing2D


Public Class SteelMemberDesignControl
    Inherits UserControl

    Private nCurrentMouseX As Integer
    Private nCurrentMouseY As Integer
    Private bMouseIsOnPicBox As Boolean = False
    Private nMouseHoveringOnIndex As Integer = -1

    Private bInvalidStartLocation As Boolean = False

    ''' <summary>
    ''' Beam element looked up in the host model by the UI object's name on the first paint that
    ''' finds it, then kept for later paints; Paint exits while it stays Nothing. It is separate
    ''' from the Beam property, which is what the design runs on.
    ''' </summary>
    Dim oModelObject As JalmeTra.clsBeamSteel = Nothing

    ''' <summary>
    ''' Design object from the latest AnalyzeSteelMember call; replaced on every call and read by
    ''' Paint for the buckling bars of index 7.
    ''' </summary>
    Dim oBeamDesign As Steel.SteelMember = Nothing
    ''' <summary>
    ''' Plot area margins in pixels. The drawing helpers use a literal 18 for left and top, which
    ''' equals these two constants, so changing nLeftMargin or nTopMargin alone does not move the
    ''' plots. Right and bottom margins are used by the helpers as they stand.
    ''' </summary>
    Const nLeftMargin As Integer = 18
    Const nRightMargin As Integer = 28
    Const nTopMargin As Integer = 18
    Const nBottomMargin As Integer = 20
    ''' <summary>
    ''' Axis lines run this many pixels past the plot area on the right and top; the arrowheads sit
    ''' at those tips and are 10 px long, so they begin 5 px beyond the plot edge.
    ''' </summary>
    Const nArrowExtension As Integer = 15

    ''' <summary>
    ''' Curves for the selected view. AnalyzeSteelMember nulls all four and then fills either
    ''' arrRatioCurve (utilisation indices) or the three displacement arrays (indices 2 and 5), so
    ''' Paint can rely on only the family for the current index being set.
    ''' </summary>
    Private arrRatioCurve() As Double = Nothing
    Private arrDisplChCurve() As Double = Nothing
    Private arrDisplFrCurve() As Double = Nothing
    Private arrDisplQPCurve() As Double = Nothing

    ''' <summary>
    ''' Parallel lists for the stress views 10 and 11: entry i of StressNames labels table i of
    ''' StressTables, and Paint pairs both with a colour list by the same position.
    ''' </summary>
    Private StressTables As List(Of Double()) = New List(Of Double())
    Private StressNames As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Host object supplying the model, design code, language lines, license flag and result
    ''' validity. Neither constructor sets it and most methods dereference it, so it must be
    ''' assigned before UpdateControl, UpdateLanguage or the first paint.
    ''' </summary>
    Public UIControl As StaticsUI

    ''' <summary>
    ''' Stores the UI member so UpdateControl has something to work on; Beam and UIControl still
    ''' have to be set separately.
    ''' </summary>
    Public Sub New(ByVal oUIObject As JalmeTra.clsUISteelMember)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _oUIObject = oUIObject

    End Sub

    ''' <summary>
    ''' Designer constructor; UIObject stays Nothing, so UpdateControl returns at once until the
    ''' property is set.
    ''' </summary>
    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    Private _oBeam As JalmeTra.clsBeamSteel
    ''' <summary>
    ''' Beam the design runs on. AnalyzeSteelMember does nothing while it is Nothing, and the stress
    ''' views read its material yield strength for scaling.
    ''' </summary>
    Public Property Beam() As JalmeTra.clsBeamSteel
        Get
            Return _oBeam
        End Get
        Set(ByVal value As JalmeTra.clsBeamSteel)
            _oBeam = value
        End Set
    End Property

    Private _oUIObject As JalmeTra.clsUISteelMember
    Public Property UIObject() As JalmeTra.clsUISteelMember
        Get
            Return _oUIObject
        End Get
        Set(ByVal value As JalmeTra.clsUISteelMember)
            _oUIObject = value
        End Set
    End Property

    Private _bAllowModelUpdate As Boolean = False
    ''' <summary>
    ''' Re-entry guard. While False, SelectedIndexChanged and UpdateModel return immediately, which
    ''' lets code set SelectedIndex or rewrite combo items without triggering another full design
    ''' run.
    ''' </summary>
    Public Property AllowModelUpdate() As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowModelUpdate = value
        End Set
    End Property

    Private _sReportPath As String = ""
    ''' <summary>
    ''' Copied from the design object after each analysis; that object's constructor receives a
    ''' fresh temp path with a new GUID on every run.
    ''' </summary>
    Public Property ReportPath() As String
        Get
            Return _sReportPath
        End Get
        Set(ByVal value As String)
            _sReportPath = value
        End Set
    End Property

    ''' <summary>
    ''' Full refresh entry point: exits without a UI object, otherwise resets the view to the first
    ''' diagram and runs one analysis with report printing off.
    ''' </summary>
    Public Sub UpdateControl()

        If UIObject Is Nothing Then
            Exit Sub
        End If

        ' The guard is lowered first so that setting SelectedIndex below does not run a second
        ' analysis through the change handler.
        AllowModelUpdate = False
        ' The ratio group is enabled only when the host reports a license.
        GroupBox_Ratio.Enabled = UIControl.License

        SetSectionAndMaterial()

        ' AnalyzeSteelMember reads SelectedIndex to choose which curve to keep, so the index must
        ' be set before the call.
        ComboBox_SteelRatio.SelectedIndex = 0
        AnalyzeSteelMember(False)

        ' AnalyzeSteelMember already sets the guard back to True after rewriting the combo items;
        ' this line keeps it True even if the analysis returned early.
        AllowModelUpdate = True

    End Sub

    Public Sub SetSectionAndMaterial()
    End Sub

    ''' <summary>
    ''' Pushes the UI member to the host's light-mode update and re-analyses, but only while updates
    ''' are allowed.
    ''' </summary>
    Private Sub UpdateModel()

        If _bAllowModelUpdate = False Then Exit Sub

        UIControl.UpdateLightMode(_oUIObject)

        AnalyzeSteelMember(False)

    End Sub

    ''' <summary>
    ''' Refreshes localized texts. The analysis is re-run because the combo item texts are rebuilt
    ''' there from language lines; returning when no language is loaded also keeps the GiveLine
    ''' calls inside AnalyzeSteelMember from running without one.
    ''' </summary>
    Public Sub UpdateLanguage()

        If UIControl.oLanguage Is Nothing Then Exit Sub
        GroupBox_Ratio.Text = UIControl.oLanguage.GiveLine(270)
        AnalyzeSteelMember(False)

    End Sub

    ''' <summary>
    ''' Runs the steel design for Beam and caches its results for painting. Requires UIControl with
    ''' a loaded language and a combo already holding at least 12 items, since items 0 to 11 are
    ''' overwritten by index. It does not invalidate the picture box; callers decide when to
    ''' repaint.
    ''' </summary>
    Public Sub AnalyzeSteelMember(ByVal PrintReport As Boolean)

        If Beam Is Nothing Then Exit Sub

        ' Invalid results clear the curves, ratio label and OK mark and return early, before the
        ' report path and item texts are touched.
        If UIControl.ResultsAreValid = False Then
            arrRatioCurve = Nothing
            arrDisplChCurve = Nothing
            arrDisplFrCurve = Nothing
            arrDisplQPCurve = Nothing
            StressTables.Clear()
            StressNames.Clear()
            Label_MaxRatio.Text = ""
            PictureBox_IsOK.BackgroundImage = Nothing
            Exit Sub
        End If

        ' Each run gets its own path: a new GUID string is appended directly to the temp path with
        ' no separator added here, so whether it becomes a folder name or a file-name prefix
        ' depends on how GetTempPath's result ends.
        Dim sTempPath As String = BrimevioFileIO.clsPaths.GetTempPath

        sTempPath &= System.Guid.NewGuid.ToString

        ' A fresh design object is built on every call, then given the beam, host model, UI member
        ' and steel library object before Design runs.
        oBeamDesign = New Steel.SteelMember(_oBeam, UIControl.DesignCode, sTempPath)
        oBeamDesign.Beam = _oBeam
        oBeamDesign.oModel = UIControl.oModel
        oBeamDesign.oUIMember = UIObject
        oBeamDesign.LDB = UIControl.oLDBSteel

        ' The two If blocks together amount to Design(PrintReport).
        If PrintReport = True Then
            oBeamDesign.Design(True)
        End If

        If PrintReport = False Then
            oBeamDesign.Design(False)
        End If

        _sReportPath = oBeamDesign.ReportPath

        ' All curve fields are cleared so only the family for the current selection survives;
        ' Paint checks for Nothing before drawing.
        arrRatioCurve = Nothing
        arrDisplChCurve = Nothing
        arrDisplFrCurve = Nothing
        arrDisplQPCurve = Nothing

        ' Maps the combo index to result arrays: 0, 1, 3, 4, 6, 8 and 9 keep one utilisation
        ' curve; 2 and 5 keep the three displacement curves for Z and Y; 10 and 11 rebuild the
        ' stress tables and names; 7 keeps nothing because Paint draws buckling bars straight from
        ' oBeamDesign. Any other index, including -1 for no selection, falls back to the URY
        ' curve.
        Select Case ComboBox_SteelRatio.SelectedIndex
            Case 0
                arrRatioCurve = oBeamDesign.URY
            Case 1
                arrRatioCurve = oBeamDesign.URshearZ
            Case 2
                arrDisplChCurve = oBeamDesign.DisplacementZCh
                arrDisplFrCurve = oBeamDesign.DisplacementZFr
                arrDisplQPCurve = oBeamDesign.DisplacementZQP
            Case 3
                arrRatioCurve = oBeamDesign.URZ
            Case 4
                arrRatioCurve = oBeamDesign.URshearY
            Case 5
                arrDisplChCurve = oBeamDesign.DisplacementYCh
                arrDisplFrCurve = oBeamDesign.DisplacementYFr
                arrDisplQPCurve = oBeamDesign.DisplacementYQP
            Case 6
                arrRatioCurve = oBeamDesign.URBiAxial
            Case 8
                arrRatioCurve = oBeamDesign.URNormalforce
            Case 9
                arrRatioCurve = oBeamDesign.URTorsion
            Case 10
                ' Table order must match the name order below and the colour order in Paint; von
                ' Mises is first in both stress views.
                StressTables.Clear()
                StressTables.Add(oBeamDesign.MaxVonMises)
                StressTables.Add(oBeamDesign.MaxSigmaMy)
                StressTables.Add(oBeamDesign.MaxSigmaMz)
                StressTables.Add(oBeamDesign.MaxSigmaN)
                StressNames.Clear()
                ' These legend names are fixed strings, not language lines.
                StressNames.Add("von Mises")
                StressNames.Add("σ My")
                StressNames.Add("σ Mz")
                StressNames.Add("σ N")
            Case 11
                StressTables.Clear()
                StressTables.Add(oBeamDesign.MaxVonMises)
                StressTables.Add(oBeamDesign.MaxTauShear)
                StressTables.Add(oBeamDesign.MaxTauTorsion)
                StressNames.Clear()
                StressNames.Add("von Mises")
                StressNames.Add("τ Shear")
                StressNames.Add("τ Torsion")
            Case 7
            Case Else
                arrRatioCurve = oBeamDesign.URY
        End Select

        ' The buckling item shows the largest of four buckling-related ratios, floored at 0.
        ' Example: Y 0.42, Z 0.71, lateral-torsional 0.55 and interaction 0.63 give 0.71, shown as
        ' 71 %.
        Dim nURBuckling As Double = 0

        If oBeamDesign.URBucklingY > nURBuckling Then
            nURBuckling = oBeamDesign.URBucklingY
        End If
        If oBeamDesign.URBucklingZ > nURBuckling Then
            nURBuckling = oBeamDesign.URBucklingZ
        End If
        If oBeamDesign.URLateralTorsionalBuckling > nURBuckling Then
            nURBuckling = oBeamDesign.URLateralTorsionalBuckling
        End If
        If oBeamDesign.URInteraction > nURBuckling Then
            nURBuckling = oBeamDesign.URInteraction
        End If

        ' The guard is lowered while the item texts are replaced so any change event raised by the
        ' rewrite is ignored; it is set to True afterwards regardless of its value on entry.
        AllowModelUpdate = False
        ' Each item is a language line followed by the rounded maximum, a unit and a closing
        ' parenthesis. Ratios are multiplied by 100 and shown without decimals (0.834 gives 83);
        ' displacements use element 1 of the max array with one decimal in mm; stresses divide
        ' element 1 of MaxVonMises by 1,000,000, so 2.35E8 shows 235 MPa. Items 10 and 11 both
        ' show that von Mises value.
        ComboBox_SteelRatio.Items(0) = UIControl.oLanguage.GiveLine(271) & String.Format("{0:0}", 100 * oBeamDesign.MaxURYValue) & " %)"
        ComboBox_SteelRatio.Items(1) = UIControl.oLanguage.GiveLine(272) & String.Format("{0:0}", 100 * oBeamDesign.MaxURShearZValue) & " %)"
        ComboBox_SteelRatio.Items(2) = UIControl.oLanguage.GiveLine(273) & String.Format("{0:0.0}", oBeamDesign.DisplacementZMax(1)) & " mm)"
        ComboBox_SteelRatio.Items(3) = UIControl.oLanguage.GiveLine(274) & String.Format("{0:0}", 100 * oBeamDesign.MaxURZValue) & " %)"
        ComboBox_SteelRatio.Items(4) = UIControl.oLanguage.GiveLine(275) & String.Format("{0:0}", 100 * oBeamDesign.MaxURShearYValue) & " %)"
        ComboBox_SteelRatio.Items(5) = UIControl.oLanguage.GiveLine(276) & String.Format("{0:0.0}", oBeamDesign.DisplacementYMax(1)) & " mm)"
        ComboBox_SteelRatio.Items(6) = UIControl.oLanguage.GiveLine(277) & String.Format("{0:0}", 100 * oBeamDesign.MaxURBiAxialValue) & " %)"
        ComboBox_SteelRatio.Items(7) = UIControl.oLanguage.GiveLine(288) & String.Format("{0:0}", 100 * nURBuckling) & " %)"
        ComboBox_SteelRatio.Items(8) = UIControl.oLanguage.GiveLine(281) & String.Format("{0:0}", 100 * oBeamDesign.MaxURNormalForceValue) & " %)"
        ComboBox_SteelRatio.Items(9) = UIControl.oLanguage.GiveLine(292) & String.Format("{0:0}", 100 * oBeamDesign.MaxURTorsionValue) & " %)"
        ComboBox_SteelRatio.Items(10) = UIControl.oLanguage.GiveLine(283) & String.Format("{0:0}", oBeamDesign.MaxVonMises(1) / 1000000) & " MPa)"
        ComboBox_SteelRatio.Items(11) = UIControl.oLanguage.GiveLine(284) & String.Format("{0:0}", oBeamDesign.MaxVonMises(1) / 1000000) & " MPa)"
        AllowModelUpdate = True

        ' Overall utilisation as a whole percentage. The icon is NotOK above 1 and OK at or below
        ' 1; a NaN ratio matches neither test and leaves the previous icon.
        Label_MaxRatio.Text = String.Format("{0:0}", 100 * oBeamDesign.UR) & " %"
        If oBeamDesign.UR > 1 Then
            PictureBox_IsOK.BackgroundImage = ImageList_OK_notOK.Images.Item("NotOK.png")
        End If
        If oBeamDesign.UR <= 1 Then
            PictureBox_IsOK.BackgroundImage = ImageList_OK_notOK.Images.Item("OK.png")
        End If

    End Sub

    ''' <summary>
    ''' Bar chart used for the buckling view. The y axis tops out at the larger of 1 and the biggest
    ''' ratio; each bar is 10 px wide on a 48 px pitch starting half a pitch in from the left
    ''' margin, grey up to 100 % and red above it. Ratios is read by bar position, so it must have
    ''' at least as many entries as Descriptions.
    ''' </summary>
    Private Sub DrawDiagrams(ByVal Ratios As List(Of Double), ByVal Descriptions As List(Of String), ByVal g As Graphics, ByVal nPicBoxWidth As Integer, ByVal nPicBoxHeight As Integer, ByVal nLeftMargin As Integer, ByVal nRightMargin As Integer, ByVal nTopMargin As Integer, ByVal nBottomMargin As Integer)

        Dim oFont As Font = New System.Drawing.Font("Sans Serif", 7)
        Dim oPen As System.Drawing.Pen = New System.Drawing.Pen(Color.Black)
        Dim oLightPen As System.Drawing.Pen = New System.Drawing.Pen(Color.LightGray)
        Dim oLightPen2 As System.Drawing.Pen = New System.Drawing.Pen(Color.LightGray)
        Dim oCenterStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oCenterStringFormat.Alignment = StringAlignment.Center
        oCenterStringFormat.LineAlignment = StringAlignment.Center

        ' Largest ratio, floored at 0; negative ratios therefore never raise the axis.
        Dim nLargestValue As Double = 0
        For Each nRatio In Ratios
            If nRatio > nLargestValue Then
                nLargestValue = nRatio
            End If
        Next

        Dim nBarWidth As Integer = 10
        Dim nDivisionValue As Double
        Dim nLabelDistance As Integer = 48

        nDivisionValue = nLargestValue
        Dim oBrushNormalColor As Brush = New SolidBrush(Color.FromArgb(255, 200, 200, 200))
        Dim oBrushOverstressedColor As Brush = New SolidBrush(Color.FromArgb(255, 255, 100, 100))

        '
        'Y-Axis and X-Axis
        '
        g.DrawLine(oPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nPicBoxWidth - nRightMargin + nArrowExtension, nPicBoxHeight - nBottomMargin)
        g.DrawLine(oPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nLeftMargin, nTopMargin - nArrowExtension)

        '
        'Y-Arrow
        '
        Dim oArrowPoints(2) As Point
        oArrowPoints(0) = New Point(nLeftMargin, nTopMargin - nArrowExtension)
        oArrowPoints(1) = New Point(nLeftMargin - 3, nTopMargin + 10 - nArrowExtension)
        oArrowPoints(2) = New Point(nLeftMargin + 3, nTopMargin + 10 - nArrowExtension)
        g.FillPolygon(Brushes.Black, oArrowPoints)

        '
        'Y-Label
        '
        Dim x As Integer = nLeftMargin - 8
        ' Vertical centre of the plot area. With a 150 px box, 18 top and 20 bottom margin the
        ' plot is 112 px high and this is 18 + 56 = 74.
        Dim y As Integer = nTopMargin + (nPicBoxHeight - nTopMargin - nBottomMargin) / 2

        ' With Append, the label is first rotated -90 degrees about the origin and then moved to
        ' (x, y), so DrawString at 0,0 centres vertical text beside the axis. ResetTransform
        ' returns to identity so later drawing is unrotated.
        g.RotateTransform(-90, MatrixOrder.Append)
        g.TranslateTransform(x, y, MatrixOrder.Append)
        g.DrawString(UIControl.oLanguage.GiveLine(287), oFont, Brushes.Black, 0, 0, oCenterStringFormat)
        g.ResetTransform()

        Dim nLargestYAxisValue As Double
        If nLargestValue <= 1 Then
            nLargestYAxisValue = 1
        Else
            nLargestYAxisValue = nLargestValue
        End If

        ' Pixels per unit ratio. Example: a plot 112 px high and a largest ratio of 1.4 give 80 px
        ' per unit, so 100 % sits 80 px above the baseline.
        Dim nTransformationYRatio As Double = (nPicBoxHeight - nTopMargin - nBottomMargin) / (nLargestYAxisValue)

        Dim oFarStringFormat As New StringFormat
        oFarStringFormat.Alignment = StringAlignment.Far
        oFarStringFormat.LineAlignment = StringAlignment.Center

        ' At or below 100 % the gridlines are drawn every 25 %; above it, one line at 100 % and
        ' one at each bar's own ratio, all labelled at the right edge.
        Dim nRatioStep As Double
        Dim nValueY As Integer

        '
        'Lines
        '

        If nLargestValue <= 1 Then
            nRatioStep = 0.25
            ' 0.25 is exact in binary, so the step reaches 1.0 exactly and the 100 % line is drawn
            ' on the fourth pass.
            Do While nRatioStep <= 1
                nValueY = nPicBoxHeight - nBottomMargin - nRatioStep * nTransformationYRatio
                g.DrawLine(Pens.LightGray, nLeftMargin, nValueY, nPicBoxWidth - nRightMargin, nValueY)
                g.DrawString(String.Format("{0:0}", nRatioStep * 100) & "%", oFont, Brushes.Black, nPicBoxWidth - 2, nValueY, oFarStringFormat)
                nRatioStep += 0.25
            Loop
        Else
            nValueY = nPicBoxHeight - nBottomMargin - (nTransformationYRatio)
            g.DrawLine(Pens.LightGray, nLeftMargin, nValueY, nPicBoxWidth - nRightMargin, nValueY)
            g.DrawString(String.Format("{0:0}", 100) & "%", oFont, Brushes.Black, nPicBoxWidth - 2, nValueY, oFarStringFormat)

            For nRatioIndex = 0 To Ratios.Count - 1
                nValueY = nPicBoxHeight - nBottomMargin - (nTransformationYRatio * Ratios(nRatioIndex))
                g.DrawLine(Pens.LightGray, nLeftMargin, nValueY, nPicBoxWidth - nRightMargin, nValueY)
                g.DrawString(String.Format("{0:0}", Ratios(nRatioIndex) * 100) & "%", oFont, Brushes.Black, nPicBoxWidth - 2, nValueY, oFarStringFormat)
            Next
        End If

        '
        'Normal bar
        '
        Dim nCorrectedValue As Double = 0
        Dim nBarLeft As Integer = 0
        Dim nCurrentValueY As Integer = 0
        Dim nMaxBarHeight As Integer = 0
        Dim oPoints(3) As Point
        Dim oPoints2(3) As Point
        For Each sDescription In Descriptions
            nCorrectedValue = nLeftMargin + (nLabelDistance * 0.5) + (nLabelDistance * nBarLeft)
            ' Bar top in pixels; a ratio not below the largest value is drawn at the largest
            ' value's height, which for a finite ratio is the same point.
            If Ratios(nBarLeft) < nLargestValue Then
                nCurrentValueY = nPicBoxHeight - nBottomMargin - (nTransformationYRatio * Ratios(nBarLeft))
                nMaxBarHeight = nPicBoxHeight - nBottomMargin
            Else
                nCurrentValueY = nPicBoxHeight - nBottomMargin - (nTransformationYRatio * nLargestValue)
                nMaxBarHeight = nPicBoxHeight - nBottomMargin
            End If

            ' Bars up to 100 % are one grey rectangle. Above 100 % the grey part stops at the 100
            ' % line and a red rectangle continues to the bar top; with the example scale and a
            ' 150 px box, a 1.4 bar is grey from y 130 to 50 and red from 50 to 18.
            If Ratios(nBarLeft) <= 1 Then
                oPoints(0) = New Point(nCorrectedValue, nMaxBarHeight)
                oPoints(1) = New Point(nCorrectedValue + nBarWidth, nMaxBarHeight)
                oPoints(2) = New Point(nCorrectedValue + nBarWidth, nCurrentValueY)
                oPoints(3) = New Point(nCorrectedValue, nCurrentValueY)
                ' A one-element array marks that there is no overstress part; the red fill below
                ' only runs when oPoints2 has more than one point.
                ReDim oPoints2(0)
            Else
                'Draw 100 % bar
                oPoints(0) = New Point(nCorrectedValue, nMaxBarHeight)
                oPoints(1) = New Point(nCorrectedValue + nBarWidth, nMaxBarHeight)
                oPoints(2) = New Point(nCorrectedValue + nBarWidth, nMaxBarHeight - (nTransformationYRatio))
                oPoints(3) = New Point(nCorrectedValue, nMaxBarHeight - (nTransformationYRatio))
                '
                'Draw overstress bar
                '
                ReDim oPoints2(3)
                oPoints2(0) = New Point(nCorrectedValue, nMaxBarHeight - (nTransformationYRatio))
                oPoints2(1) = New Point(nCorrectedValue + nBarWidth, nMaxBarHeight - (nTransformationYRatio))
                oPoints2(2) = New Point(nCorrectedValue + nBarWidth, nCurrentValueY)
                oPoints2(3) = New Point(nCorrectedValue, nCurrentValueY)

            End If

            g.FillPolygon(oBrushNormalColor, oPoints)
            If oPoints2.Length > 1 Then
                g.FillPolygon(oBrushOverstressedColor, oPoints2)
            End If

            '
            'Print label
            '
            Dim nLabelX As Integer = nCorrectedValue + (nBarWidth * 0.5)
            ' Label centred under the bar's middle, 8 px below the x axis.
            g.DrawString(Descriptions(nBarLeft), oFont, Brushes.Black, nLabelX, nPicBoxHeight - nBottomMargin + 8, oCenterStringFormat)
            nBarLeft += 1
        Next

        oFont.Dispose()
        oPen.Dispose()
        oLightPen.Dispose()
        oLightPen2.Dispose()
        oCenterStringFormat.Dispose()
        oFarStringFormat.Dispose()
        oBrushNormalColor.Dispose()
        oBrushOverstressedColor.Dispose()

    End Sub

    ''' <summary>
    ''' Plots one displacement curve around a zero line at the vertical middle of the plot area,
    ''' positive values upward. The array's upper bound N gives N + 1 points spread evenly from x =
    ''' 18 to the right margin; for a 300 px box that is 254 px, so 11 points (N = 10) are 25.4 px
    ''' apart. DrawCurve draws a smooth cardinal spline through them.
    ''' </summary>
    Private Sub DrawDisplacementDiagram(ByVal g As Graphics, ByVal arrValues() As Double, ByVal oLineColor As Color, ByVal sDiagramName As String, ByVal nMaxValue As Double, ByVal nYScale As Double)

        Dim nHeight As Integer = Me.PictureBox_Ratios.Height
        Dim nWidth As Integer = Me.PictureBox_Ratios.Width

        Dim oBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim oStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oStringFormat.Alignment = StringAlignment.Center
        oStringFormat.LineAlignment = StringAlignment.Center

        If arrValues Is Nothing Then
            Exit Sub
        End If

        Dim nNumberOfPoints As Integer = arrValues.GetUpperBound(0)

        Dim arrPDraw(nNumberOfPoints) As Point

        ' Same zero line as DrawDisplacementAxis, since both use a top offset of 18; with nYScale
        ' from Paint the largest absolute displacement reaches exactly the top or bottom of the
        ' plot area.
        Dim nYAxisY As Integer = 18 + (nHeight - 18 - nBottomMargin) / 2
        Dim nStepSize As Double = (nWidth - 18 - nRightMargin) / nNumberOfPoints
        Dim nPosX, nPosY As Integer
        For nPoint = 0 To nNumberOfPoints
            nPosX = 18 + nPoint * nStepSize
            nPosY = nYAxisY - (arrValues(nPoint) * nYScale)

            arrPDraw(nPoint) = New Point(nPosX, nPosY)
        Next


        Using oCurvePen As New Pen(oLineColor)
            g.DrawCurve(oCurvePen, arrPDraw)
        End Using

    End Sub

    ''' <summary>
    ''' Draws each stress table as a curve rising from the x-axis baseline, coloured by position
    ''' from ColorList. Every table is read with the length of the first, so later tables must be at
    ''' least that long, and tables beyond the colour count are skipped.
    ''' </summary>
    Private Sub DrawStressDiagrams(ByVal g As Graphics, ByVal ValueTables As List(Of Double()), ByVal ColorList As List(Of Color), ByVal nMaxValue As Double, ByVal nYScale As Double)

        Dim oBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim oStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oStringFormat.Alignment = StringAlignment.Center
        oStringFormat.LineAlignment = StringAlignment.Center

        Dim nHeight As Integer = Me.PictureBox_Ratios.Height
        Dim nWidth As Integer = Me.PictureBox_Ratios.Width

        If ValueTables Is Nothing OrElse ValueTables.Count = 0 Then
            Exit Sub
        End If

        Dim nNumberOfPoints As Integer = ValueTables(0).Length

        ' The point array is reused for each table; every slot is overwritten because all tables
        ' are read to the same length.
        Dim arrPDraw(nNumberOfPoints - 1) As Point

        Dim nYAxisY As Integer = nHeight - nBottomMargin
        ' n values span the plot width with n - 1 gaps, so the first point is at x = 18 and the
        ' last at the right margin.
        Dim nStepSize As Double = (nWidth - 18 - nRightMargin) / (nNumberOfPoints - 1)
        Dim nPosX, nPosY As Integer

        Dim nColorIndex As Integer = 0
        For Each ValueList In ValueTables
            If nColorIndex >= ColorList.Count Then Exit For

            For nPoint = 0 To nNumberOfPoints - 1
                nPosX = 18 + nPoint * nStepSize
                nPosY = nYAxisY - (ValueList(nPoint) * nYScale)

                arrPDraw(nPoint) = New Point(nPosX, nPosY)
            Next

            Using oCurvePen As New Pen(ColorList(nColorIndex))
                g.DrawCurve(oCurvePen, arrPDraw)
            End Using
            nColorIndex += 1

        Next

    End Sub

    ''' <summary>
    ''' Fills the area under arrRatioCurve as a closed polygon: one baseline point at x = 18, the N
    ''' + 1 curve points, and one baseline point at the right margin, hence N + 3 slots. arrPDraw2
    ''' is the same outline with any point above ratio 1 lowered to the 100 % line.
    ''' </summary>
    Private Sub DrawSteelBeamRatio(ByVal g As Graphics, ByVal nYScale As Double, ByVal nLargestValue As Double)

        Dim nHeight As Integer = Me.PictureBox_Ratios.Height
        Dim nWidth As Integer = Me.PictureBox_Ratios.Width

        Dim oBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim oStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oStringFormat.Alignment = StringAlignment.Center
        oStringFormat.LineAlignment = StringAlignment.Center

        If arrRatioCurve Is Nothing Then
            Exit Sub
        End If

        '
        'Draw Bar
        '
        Dim nNumberOfPoints As Integer = arrRatioCurve.GetUpperBound(0)

        Dim arrPDraw(nNumberOfPoints + 2) As Point
        Dim arrPDraw2(nNumberOfPoints + 2) As Point
        Dim nStepSize As Double = (nWidth - 18 - nRightMargin) / nNumberOfPoints
        Dim nPosX, nPosY As Integer
        arrPDraw(0) = New Point(18, nHeight - nBottomMargin)
        arrPDraw2(0) = New Point(18, nHeight - nBottomMargin)

        Dim nLargestPoint As Double = 0
        For nPoint = 0 To nNumberOfPoints
            If arrRatioCurve(nPoint) > nLargestPoint Then
                nLargestPoint = arrRatioCurve(nPoint)
            End If
            nPosX = 18 + nPoint * nStepSize
            nPosY = nHeight - nBottomMargin - (arrRatioCurve(nPoint) * nYScale)
            Dim nCurrentPoint As Point = New Point(nPosX, nPosY)
            arrPDraw(nPoint + 1) = nCurrentPoint

            If arrRatioCurve(nPoint) > 1 Then
                ' Clips this point to the 100 % line, which is nYScale pixels above the baseline
                ' because nYScale is pixels per unit ratio.
                arrPDraw2(nPoint + 1) = New Point(18 + nPoint * nStepSize, nHeight - nBottomMargin - nYScale)
            Else
                arrPDraw2(nPoint + 1) = nCurrentPoint
            End If

        Next
        arrPDraw(nNumberOfPoints + 2) = New Point(nWidth - nRightMargin, nHeight - nBottomMargin)
        arrPDraw2(nNumberOfPoints + 2) = arrPDraw(nNumberOfPoints + 2)

        Dim oBrushNormalColor As Brush = New SolidBrush(Color.FromArgb(255, 200, 200, 200))
        Dim oBrushOverstressedColor As Brush = New SolidBrush(Color.FromArgb(255, 255, 100, 100))

        ' Paint starts nLargestValue at 1.0 and only raises it, so exactly 1 means no point
        ' exceeds 100 % and a single grey fill suffices. Otherwise the full shape is filled red
        ' and the clipped shape grey over it, leaving red only above 100 %. Example: 112 px of
        ' plot and a peak of 1.6 give 70 px per unit; the peak is red from 70 to 112 px above the
        ' baseline.
        If nLargestValue = 1 Then
            g.FillPolygon(oBrushNormalColor, arrPDraw)
        Else
            g.FillPolygon(oBrushOverstressedColor, arrPDraw)
            g.FillPolygon(oBrushNormalColor, arrPDraw2)
        End If

    End Sub
    ''' <summary>
    ''' Repaints the chart for the current combo index from the fields AnalyzeSteelMember filled. A
    ''' first Select sets the y scale in pixels per unit and draws the buckling bars directly; a
    ''' second Select draws axes and curves for the other views. An index not listed draws nothing.
    ''' </summary>
    Private Sub PictureBox_Ratios_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Ratios.Paint

        Dim g As Graphics = e.Graphics
        ' Anti-aliasing applies to every shape and curve the helpers below draw through this
        ' Graphics.
        g.SmoothingMode = SmoothingMode.AntiAlias


        If UIControl.oModel Is Nothing Then
            Exit Sub
        End If

        If oModelObject Is Nothing Then
            ' Looked up by the UI object's name and a type name; DirectCast throws if the element
            ' found is of another type.
            oModelObject = DirectCast(UIControl.oModel.GetElement(_oUIObject.Name, "clsBeamSteel"), JalmeTra.clsBeamSteel)
        End If
        If oModelObject Is Nothing Then
            Exit Sub
        End If

        '
        'Set division ratio
        '
        Dim nLength As Double = oModelObject.Length
        Dim nHeight As Integer = Me.PictureBox_Ratios.Height
        Dim nWidth As Integer = Me.PictureBox_Ratios.Width
        Dim nWidthSpace As Integer = nWidth - 18 - nRightMargin
        Dim nHeightSpace As Integer = nHeight - nBottomMargin - 18

        ' Ratio views start from 1.0 so the y axis always includes 100 %, even when all
        ' utilisations are lower.
        Dim nLargestValue As Double = 1.0
        Dim nDivisionValue As Double = 0

        Select Case ComboBox_SteelRatio.SelectedIndex
            Case 0, 1, 3, 4, 6, 8, 9
                If Not arrRatioCurve Is Nothing Then
                    For Each nRatio In arrRatioCurve
                        If nRatio > nLargestValue Then
                            nLargestValue = nRatio
                        End If
                    Next
                End If
                ' Example: a 150 px box gives 112 px of plot; with a peak ratio of 1.4 that is 80
                ' px per unit.
                nDivisionValue = (nHeight - 18 - nBottomMargin) / nLargestValue
            Case 2, 5
                If Not arrDisplChCurve Is Nothing Then
                    ' Displacements are scaled by absolute value so positive and negative peaks
                    ' both fit; the 0.001 floor keeps the divisor non-zero when every value is
                    ' zero. The Fr and QP arrays are filled together with Ch in
                    ' AnalyzeSteelMember, so checking Ch alone gates all three.
                    nLargestValue = 0.001
                    For Each nRatio In arrDisplChCurve
                        If Math.Abs(nRatio) > nLargestValue Then
                            nLargestValue = Math.Abs(nRatio)
                        End If
                    Next
                    For Each nRatio In arrDisplFrCurve
                        If Math.Abs(nRatio) > nLargestValue Then
                            nLargestValue = Math.Abs(nRatio)
                        End If
                    Next
                    For Each nRatio In arrDisplQPCurve
                        If Math.Abs(nRatio) > nLargestValue Then
                            nLargestValue = Math.Abs(nRatio)
                        End If
                    Next
                    ' Half the plot height per largest magnitude, since the zero line is in the
                    ' middle: a 3.5 mm peak on a 112 px plot gives 16 px per mm, putting it 56 px
                    ' from the zero line.
                    nDivisionValue = (nHeight - 18 - nBottomMargin) / (2 * nLargestValue)
                End If
            Case 7
                ' Buckling bars are drawn here, inside the scaling step, and the later Select
                ' leaves index 7 empty. Nothing is drawn before the first analysis, while
                ' oBeamDesign is Nothing.
                Dim oRatios As List(Of Double) = New List(Of Double)
                Dim oDescriptions As List(Of String) = New List(Of String)
                If Not oBeamDesign Is Nothing Then

                    oRatios.Add(oBeamDesign.URBucklingY)
                    oRatios.Add(oBeamDesign.URBucklingZ)
                    oRatios.Add(oBeamDesign.URLateralTorsionalBuckling)
                    oRatios.Add(oBeamDesign.URInteraction)

                    oDescriptions.Add(UIControl.oLanguage.GiveLine(278))
                    oDescriptions.Add(UIControl.oLanguage.GiveLine(279))
                    oDescriptions.Add(UIControl.oLanguage.GiveLine(280))
                    oDescriptions.Add(UIControl.oLanguage.GiveLine(291))

                    DrawDiagrams(oRatios, oDescriptions, g, nWidth, nHeight, 18, nRightMargin, 18, nBottomMargin)

                End If

            Case 10, 11
                nLargestValue = 0
                For Each arrValues In StressTables
                    For Each nValue In arrValues
                        If nValue > nLargestValue Then nLargestValue = nValue
                    Next
                Next
                ' The stress axis never tops out below the material yield strength. Re is
                ' multiplied by 10^6 to match the stress tables, which AnalyzeSteelMember divides
                ' by 1,000,000 to show MPa. Example: Re 235 and a peak of 1.8E8 give an axis top
                ' of 2.35E8.
                If nLargestValue < (_oBeam.Material.Re * 10 ^ 6) Then
                    nLargestValue = (_oBeam.Material.Re * 10 ^ 6)
                End If
                nDivisionValue = (nHeight - 18 - nBottomMargin) / (nLargestValue)

        End Select

        Dim oPen As System.Drawing.Pen = New System.Drawing.Pen(Color.Black)

        Select Case ComboBox_SteelRatio.SelectedIndex
            Case 7

            Case 0, 1, 3, 4, 6, 8, 9
                ' The area fill is drawn before the axis so axis and gridlines stay visible on top
                ' of it.
                DrawSteelBeamRatio(g, nDivisionValue, nLargestValue)
                DrawRatioAxis(g, nWidth, nHeight, 18, nRightMargin, 18, nBottomMargin, nLargestValue)
            Case 2, 5
                ' Axis first, then the curves; their red, green and blue match the legend order in
                ' DrawDisplacementAxis.
                DrawDisplacementAxis(g, nWidth, nHeight, 18, nRightMargin, 18, nBottomMargin, nLargestValue, nDivisionValue)
                DrawDisplacementDiagram(g, arrDisplChCurve, Color.Red, UIControl.oLanguage.GiveLine(456), nLargestValue, nDivisionValue)
                DrawDisplacementDiagram(g, arrDisplFrCurve, Color.Green, UIControl.oLanguage.GiveLine(457), nLargestValue, nDivisionValue)
                DrawDisplacementDiagram(g, arrDisplQPCurve, Color.Blue, UIControl.oLanguage.GiveLine(458), nLargestValue, nDivisionValue)
            Case 10
                ' Colours pair with StressNames and StressTables by position: orange for von
                ' Mises, then green, red and blue for the σ My, σ Mz and σ N entries.
                Dim oColorList As List(Of Color) = New List(Of Color)
                oColorList.Add(Color.FromArgb(255, 231, 120, 23))
                oColorList.Add(Color.Green)
                oColorList.Add(Color.Red)
                oColorList.Add(Color.Blue)
                DrawStressAxis(g, nWidth, nHeight, 18, nRightMargin, 18, nBottomMargin, nLargestValue, nDivisionValue, StressNames, oColorList)
                DrawStressDiagrams(g, StressTables, oColorList, nLargestValue, nDivisionValue)
            Case 11
                ' Three colours for the three tables of index 11: orange for von Mises, red for
                ' shear, blue for torsion.
                Dim oColorList As List(Of Color) = New List(Of Color)
                oColorList.Add(Color.FromArgb(255, 231, 120, 23))
                oColorList.Add(Color.Red)
                oColorList.Add(Color.Blue)
                DrawStressAxis(g, nWidth, nHeight, 18, nRightMargin, 18, nBottomMargin, nLargestValue, nDivisionValue, StressNames, oColorList)
                DrawStressDiagrams(g, StressTables, oColorList, nLargestValue, nDivisionValue)

        End Select

    End Sub

    ''' <summary>
    ''' Axes for displacement views: the x axis runs through the vertical middle of the plot, the y
    ''' axis spans the full plot height, and a light grey line marks the right edge. Gridlines at
    ''' plus and minus nMaxValue lie nYScale times nMaxValue from the zero line; with Paint's scale
    ''' that is half the plot height, so they fall on the plot's top and bottom edges.
    ''' </summary>
    Private Sub DrawDisplacementAxis(ByVal g As Graphics, ByVal nPicBoxWidth As Integer, ByVal nPicBoxHeight As Integer, ByVal nLeftMargin As Integer, ByVal nRightMargin As Integer, ByVal nTopMargin As Integer, ByVal nBottomMargin As Integer, ByVal nMaxValue As Double, ByVal nYScale As Double)

        Dim oPen As System.Drawing.Pen = New System.Drawing.Pen(Color.Black)

        Dim nZeroY As Integer = nTopMargin + (nPicBoxHeight - nTopMargin - nBottomMargin) / 2

        '
        'X-Axis
        '
        g.DrawLine(oPen, nLeftMargin, nZeroY, nPicBoxWidth - nRightMargin + nArrowExtension, nZeroY)
        Dim oArrowPoints(2) As Point
        oArrowPoints(0) = New Point(nPicBoxWidth - nRightMargin + nArrowExtension, nZeroY)
        oArrowPoints(1) = New Point(nPicBoxWidth - nRightMargin - 10 + nArrowExtension, nZeroY - 3)
        oArrowPoints(2) = New Point(nPicBoxWidth - nRightMargin - 10 + nArrowExtension, nZeroY + 3)
        g.FillPolygon(Brushes.Black, oArrowPoints)
        '
        'Y-Axis
        '
        g.DrawLine(oPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nLeftMargin, nTopMargin - nArrowExtension)
        g.DrawLine(Pens.LightGray, nPicBoxWidth - nRightMargin, nPicBoxHeight - nBottomMargin, nPicBoxWidth - nRightMargin, nTopMargin)

        '
        'Y-Arrow
        '
        oArrowPoints(0) = New Point(nLeftMargin, nTopMargin - nArrowExtension)
        oArrowPoints(1) = New Point(nLeftMargin - 3, nTopMargin + 10 - nArrowExtension)
        oArrowPoints(2) = New Point(nLeftMargin + 3, nTopMargin + 10 - nArrowExtension)
        g.FillPolygon(Brushes.Black, oArrowPoints)

        '
        'Y-Label
        '
        Dim oFont As System.Drawing.Font = New System.Drawing.Font("Sans Serif", 7)
        Dim oCenterStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oCenterStringFormat.Alignment = StringAlignment.Center
        oCenterStringFormat.LineAlignment = StringAlignment.Center
        Dim x As Integer = nLeftMargin - 8
        Dim y As Integer = nTopMargin + (nPicBoxHeight - nTopMargin - nBottomMargin) / 2

        g.RotateTransform(-90, MatrixOrder.Append)
        g.TranslateTransform(x, y, MatrixOrder.Append)
        g.DrawString(UIControl.oLanguage.GiveLine(289), oFont, Brushes.Black, 0, 0, oCenterStringFormat)
        g.ResetTransform()

        Dim oFarStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oFarStringFormat.Alignment = StringAlignment.Far
        oFarStringFormat.LineAlignment = StringAlignment.Center

        Dim nValueY As Integer
        nValueY = nZeroY - (nYScale * nMaxValue)
        g.DrawLine(Pens.LightGray, nLeftMargin, nValueY, nPicBoxWidth - nRightMargin, nValueY)
        ' Labels show the magnitude with two decimals, right-aligned 2 px from the box's right
        ' edge.
        g.DrawString(String.Format("{0:0.00}", nMaxValue), oFont, Brushes.Black, nPicBoxWidth - 2, nValueY, oFarStringFormat)

        nValueY = nZeroY + (nYScale * nMaxValue)
        g.DrawLine(Pens.LightGray, nLeftMargin, nValueY, nPicBoxWidth - nRightMargin, nValueY)
        g.DrawString(String.Format("{0:0.00}", -nMaxValue), oFont, Brushes.Black, nPicBoxWidth - 2, nValueY, oFarStringFormat)

        Dim nX As Integer = 20
        Dim oStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oStringFormat.LineAlignment = StringAlignment.Center
        Using oLegendFont As New Font("Arial", 7), oRedPen As New Pen(Color.Red, 2), oGreenPen As New Pen(Color.Green, 2), oBluePen As New Pen(Color.Blue, 2)
            g.DrawLine(oRedPen, nX, nPicBoxHeight - 9, nX + 20, nPicBoxHeight - 9)
            g.DrawString(UIControl.oLanguage.GiveLine(459), oLegendFont, Brushes.Black, nX + 20, nPicBoxHeight - 9, oStringFormat)

            g.DrawLine(oGreenPen, nX + 45, nPicBoxHeight - 9, nX + 20 + 45, nPicBoxHeight - 9)
            g.DrawString(UIControl.oLanguage.GiveLine(460), oLegendFont, Brushes.Black, nX + 20 + 45, nPicBoxHeight - 9, oStringFormat)

            g.DrawLine(oBluePen, nX + 90, nPicBoxHeight - 9, nX + 20 + 90, nPicBoxHeight - 9)
            g.DrawString(UIControl.oLanguage.GiveLine(461), oLegendFont, Brushes.Black, nX + 20 + 90, nPicBoxHeight - 9, oStringFormat)
        End Using

    End Sub

    ''' <summary>
    ''' Axes for stress views with the zero line on the baseline. A single gridline marks nMaxValue,
    ''' labelled in MPa by dividing by 1,000,000; with Paint's scale it lies on the top of the plot
    ''' area. The legend shows as many entries as both names and colours provide, 65 px apart.
    ''' </summary>
    Private Sub DrawStressAxis(ByVal g As Graphics, ByVal nPicBoxWidth As Integer, ByVal nPicBoxHeight As Integer, ByVal nLeftMargin As Integer, ByVal nRightMargin As Integer, ByVal nTopMargin As Integer, ByVal nBottomMargin As Integer, ByVal nMaxValue As Double, ByVal nYScale As Double, ByVal LegendNames As List(Of String), ByVal ColorList As List(Of Color))

        Dim oPen As System.Drawing.Pen = New System.Drawing.Pen(Color.Black)

        Dim nZeroY As Integer = nPicBoxHeight - nBottomMargin
        '
        'X-Axis
        '
        g.DrawLine(oPen, nLeftMargin, nZeroY, nPicBoxWidth - nRightMargin + nArrowExtension, nZeroY)
        Dim oArrowPoints(2) As Point
        oArrowPoints(0) = New Point(nPicBoxWidth - nRightMargin + nArrowExtension, nZeroY)
        oArrowPoints(1) = New Point(nPicBoxWidth - nRightMargin - 10 + nArrowExtension, nZeroY - 3)
        oArrowPoints(2) = New Point(nPicBoxWidth - nRightMargin - 10 + nArrowExtension, nZeroY + 3)
        g.FillPolygon(Brushes.Black, oArrowPoints)
        '
        'Y-Axis
        '
        g.DrawLine(oPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nLeftMargin, nTopMargin - nArrowExtension)
        g.DrawLine(Pens.LightGray, nPicBoxWidth - nRightMargin, nPicBoxHeight - nBottomMargin, nPicBoxWidth - nRightMargin, nTopMargin)

        '
        'Y-Arrow
        '
        oArrowPoints(0) = New Point(nLeftMargin, nTopMargin - nArrowExtension)
        oArrowPoints(1) = New Point(nLeftMargin - 3, nTopMargin + 10 - nArrowExtension)
        oArrowPoints(2) = New Point(nLeftMargin + 3, nTopMargin + 10 - nArrowExtension)
        g.FillPolygon(Brushes.Black, oArrowPoints)

        '
        'Y-Label
        '
        Dim oFont As System.Drawing.Font = New System.Drawing.Font("Sans Serif", 7)
        Dim oCenterStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oCenterStringFormat.Alignment = StringAlignment.Center
        oCenterStringFormat.LineAlignment = StringAlignment.Center
        Dim x As Integer = nLeftMargin - 8
        Dim y As Integer = nTopMargin + (nPicBoxHeight - nTopMargin - nBottomMargin) / 2

        g.RotateTransform(-90, MatrixOrder.Append)
        g.TranslateTransform(x, y, MatrixOrder.Append)
        g.DrawString(UIControl.oLanguage.GiveLine(293), oFont, Brushes.Black, 0, 0, oCenterStringFormat)
        g.ResetTransform()

        Dim oFarStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oFarStringFormat.Alignment = StringAlignment.Far
        oFarStringFormat.LineAlignment = StringAlignment.Center

        Dim nValueY As Integer
        nValueY = nZeroY - (nYScale * nMaxValue)
        g.DrawLine(Pens.LightGray, nLeftMargin, nValueY, nPicBoxWidth - nRightMargin, nValueY)
        g.DrawString(String.Format("{0:0}", nMaxValue / 1000000), oFont, Brushes.Black, nPicBoxWidth - 2, nValueY, oFarStringFormat)

        Dim nX As Integer = 20
        Dim oStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oStringFormat.LineAlignment = StringAlignment.Center

        Using oLegendFont As New Font("Arial", 7)
            For nLegendIndex As Integer = 0 To Math.Min(LegendNames.Count, ColorList.Count) - 1
                Using oLegendPen As New Pen(ColorList(nLegendIndex), 2)
                    g.DrawLine(oLegendPen, nX + 65 * nLegendIndex, nPicBoxHeight - 9, nX + 20 + 65 * nLegendIndex, nPicBoxHeight - 9)
                End Using
                g.DrawString(LegendNames(nLegendIndex), oLegendFont, Brushes.Black, nX + 20 + 65 * nLegendIndex, nPicBoxHeight - 9, oStringFormat)
            Next
        End Using


    End Sub

    ''' <summary>
    ''' Axes for utilisation curves. It recomputes pixels per unit from its own margins and
    ''' nLargestValue, matching Paint's value because both use 18 for the top margin.
    ''' </summary>
    Private Sub DrawRatioAxis(ByVal g As Graphics, ByVal nPicBoxWidth As Integer, ByVal nPicBoxHeight As Integer, ByVal nLeftMargin As Integer, ByVal nRightMargin As Integer, ByVal nTopMargin As Integer, ByVal nBottomMargin As Integer, ByVal nLargestValue As Double)

        Dim oPen As System.Drawing.Pen = New System.Drawing.Pen(Color.Black)

        '
        'X-Axis
        '
        g.DrawLine(oPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nPicBoxWidth - nRightMargin + nArrowExtension, nPicBoxHeight - nBottomMargin)
        Dim oArrowPoints(2) As Point
        oArrowPoints(0) = New Point(nPicBoxWidth - nRightMargin + nArrowExtension, nPicBoxHeight - nBottomMargin)
        oArrowPoints(1) = New Point(nPicBoxWidth - nRightMargin - 10 + nArrowExtension, nPicBoxHeight - nBottomMargin - 3)
        oArrowPoints(2) = New Point(nPicBoxWidth - nRightMargin - 10 + nArrowExtension, nPicBoxHeight - nBottomMargin + 3)
        g.FillPolygon(Brushes.Black, oArrowPoints)
        '
        'Y-Axis
        '
        g.DrawLine(oPen, nLeftMargin, nPicBoxHeight - nBottomMargin, nLeftMargin, nTopMargin - nArrowExtension)
        g.DrawLine(Pens.LightGray, nPicBoxWidth - nRightMargin, nPicBoxHeight - nBottomMargin, nPicBoxWidth - nRightMargin, nTopMargin)

        '
        'Y-Arrow
        '
        oArrowPoints(0) = New Point(nLeftMargin, nTopMargin - nArrowExtension)
        oArrowPoints(1) = New Point(nLeftMargin - 3, nTopMargin + 10 - nArrowExtension)
        oArrowPoints(2) = New Point(nLeftMargin + 3, nTopMargin + 10 - nArrowExtension)
        g.FillPolygon(Brushes.Black, oArrowPoints)
        '
        'X-Label
        '
        Dim oFont As System.Drawing.Font = New System.Drawing.Font("Sans Serif", 7)
        Dim oCenterStringFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        oCenterStringFormat.Alignment = StringAlignment.Center
        oCenterStringFormat.LineAlignment = StringAlignment.Center

        g.DrawString(UIControl.oLanguage.GiveLine(286), oFont, Brushes.Black, nLeftMargin + (nPicBoxWidth - nLeftMargin - nRightMargin) / 2, nPicBoxHeight - nBottomMargin + 8, oCenterStringFormat)

        '
        'Y-Label
        '
        Dim x As Integer = nLeftMargin - 8
        Dim y As Integer = nTopMargin + (nPicBoxHeight - nTopMargin - nBottomMargin) / 2

        g.RotateTransform(-90, MatrixOrder.Append)
        g.TranslateTransform(x, y, MatrixOrder.Append)
        g.DrawString(UIControl.oLanguage.GiveLine(287), oFont, Brushes.Black, 0, 0, oCenterStringFormat)
        g.ResetTransform()

        Dim nDivisionValue As Double = (nPicBoxHeight - nTopMargin - nBottomMargin) / nLargestValue
        '
        'Lines
        '
        Dim oFarStringFormat As New StringFormat
        oFarStringFormat.Alignment = StringAlignment.Far
        oFarStringFormat.LineAlignment = StringAlignment.Center

        ' Given Paint's floor of 1.0, this branch runs only when the peak is exactly 1 and draws
        ' gridlines at 25, 50, 75 and 100 %. Otherwise it draws one line at 100 % and one at the
        ' peak, labelled as a whole percentage (1.37 gives 137 %).
        If nLargestValue <= 1 Then

            Dim nRatioStep As Double = 0.25
            Dim nValueY As Integer
            ' Do...Loop While runs at least once; the exact 0.25 step ends after the 100 % line.
            Do
                nValueY = nPicBoxHeight - nBottomMargin - (nRatioStep * nDivisionValue)
                g.DrawLine(Pens.LightGray, nLeftMargin, nValueY, nPicBoxWidth - nRightMargin, nValueY)
                g.DrawString(String.Format("{0:0}", nRatioStep * 100) & "%", oFont, Brushes.Black, nPicBoxWidth - 2, nValueY, oFarStringFormat)
                nRatioStep += 0.25
            Loop While nRatioStep <= 1

        Else

            Dim nValueY As Integer = nPicBoxHeight - nBottomMargin - (nDivisionValue)
            g.DrawLine(Pens.LightGray, nLeftMargin, nValueY, nPicBoxWidth - nRightMargin, nValueY)
            g.DrawString("100%", oFont, Brushes.Black, nPicBoxWidth - 2, nValueY, oFarStringFormat)

            nValueY = nPicBoxHeight - nBottomMargin - (nLargestValue * nDivisionValue)
            g.DrawLine(Pens.LightGray, nLeftMargin, nValueY, nPicBoxWidth - nRightMargin, nValueY)
            g.DrawString(String.Format("{0:0}", nLargestValue * 100) & "%", oFont, Brushes.Black, nPicBoxWidth - 2, nValueY, oFarStringFormat)

        End If

    End Sub

    ''' <summary>
    ''' Each user selection re-runs the full design with a new design object, then invalidates the
    ''' picture box so Paint draws the newly kept curves. Ignored while the guard is False.
    ''' </summary>
    Private Sub ComboBox_SteelRatio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_SteelRatio.SelectedIndexChanged
        If _bAllowModelUpdate = False Then Exit Sub

        AnalyzeSteelMember(False)
        PictureBox_Ratios.Invalidate()

    End Sub

    ''' <summary>
    ''' This handles MouseDown, as its Handles clause shows. Licensed users see nothing; otherwise a
    ''' modal message owned by the main form shows a language line.
    ''' </summary>
    Private Sub ComboBox_SteelRatio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_SteelRatio.MouseDown
        If UIControl.License = True Then
            Exit Sub
        End If

        Dim oMessageForm As JalmeTra.MessageForm = New JalmeTra.MessageForm()

        UIControl.oMainForm.AddOwnedForm(oMessageForm)
        oMessageForm.Message = UIControl.oLanguage.GiveLine(963)
        oMessageForm.ShowDialog()

    End Sub

    Private Sub GroupBox_Ratio_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox_Ratio.Enter

    End Sub
End Class
