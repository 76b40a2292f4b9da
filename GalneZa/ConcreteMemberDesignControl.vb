Imports System.Drawing.Drawing2D
Imports JalmeTra

''' <summary>
''' Panel that designs the selected concrete member with concrete.ConcreteMember, charts the chosen
''' check along the beam, shows the highest utilisation with an OK or not-OK image and draws the
''' member's cross-section with its reinforcement.
''' </summary>
Public Class ConcreteMemberDesignControl
    Inherits UserControl

    Dim oBeamDesign As concrete.ConcreteMember = Nothing

    ''' <summary>
    ''' Pixel margins around the plot area, as in the steel and timber design controls.
    ''' </summary>
    Const nLeftMargin As Integer = 18
    Const nRightMargin As Integer = 28
    Const nTopMargin As Integer = 18
    Const nBottomMargin As Integer = 20
    ''' <summary>
    ''' Also used by the designer as the selector's x position.
    ''' </summary>
    Const nArrowExtension As Integer = 15

    ''' <summary>
    ''' Ratio curve of the selected check. Nothing means there is nothing to draw.
    ''' </summary>
    Private arrRatioCurve() As Double = Nothing

    ''' <summary>
    ''' Cross-section with its bars, drawn by AnalyzeConcreteBeam and shown by PictureBox_Rebars.
    ''' </summary>
    Private oRebarPicture As Bitmap = Nothing

    ''' <summary>
    ''' Must be assigned before UpdateControl, painting or any analysis.
    ''' </summary>
    Public UIControl As StaticsUI

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private _oBeam As clsBeamConcrete
    Public Property Beam() As clsBeamConcrete
        Get
            Return _oBeam
        End Get
        Set(ByVal value As clsBeamConcrete)
            _oBeam = value
        End Set
    End Property

    Private _oUIObject As clsUIConcreteMember
    Public Property UIObject() As clsUIConcreteMember
        Get
            Return _oUIObject
        End Get
        Set(ByVal value As clsUIConcreteMember)
            _oUIObject = value
        End Set
    End Property

    Private _oDesignCode As DesignCode
    Public Property DesignCode() As DesignCode
        Get
            Return _oDesignCode
        End Get
        Set(ByVal value As DesignCode)
            _oDesignCode = value
        End Set
    End Property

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
    ''' Refreshes the panel from UIObject. Without a license the ratio group is disabled.
    ''' </summary>
    Public Sub UpdateControl()

        If UIObject Is Nothing Then
            Exit Sub
        End If

        AllowModelUpdate = False
        GroupBox_Ratio.Enabled = UIControl.License

        ComboBox_ConcreteRatio.SelectedIndex = 0
        AnalyzeConcreteBeam(False)
        PictureBox_Ratios.Invalidate()
        PictureBox_Rebars.Invalidate()

        AllowModelUpdate = True

    End Sub

    Public Sub UpdateLanguage()

        If UIControl.oLanguage Is Nothing Then Exit Sub
        GroupBox_Ratio.Text = UIControl.oLanguage.GiveLine(270)
        AnalyzeConcreteBeam(False)

    End Sub

    ''' <summary>
    ''' Selects the item whose text is the given number, for example 2 selects "2". With no such
    ''' item the selection is left as it was.
    ''' </summary>
    Public Sub SetComboboxSelectedValue(ByVal oComboBox As ComboBox, ByVal nValue As Integer)
        For iIndex As Integer = 0 To oComboBox.Items.Count - 1
            If oComboBox.Items(iIndex).ToString = nValue.ToString Then
                oComboBox.SelectedIndex = iIndex
                Exit Sub
            End If
        Next
    End Sub

    Public Sub AnalyzeConcreteBeam(ByVal PrintReport As Boolean)

        If Beam Is Nothing Then Exit Sub

        DrawRebarPicture()

        If UIControl.ResultsAreValid = False Then
            arrRatioCurve = Nothing
            Label_MaxRatio.Text = ""
            PictureBox_IsOK.BackgroundImage = Nothing
            Exit Sub
        End If

        ' A new GUID is appended to the temp path, so each design run gets its own folder.
        Dim sTempPath As String = BrimevioFileIO.clsPaths.GetTempPath
        sTempPath &= System.Guid.NewGuid.ToString

        oBeamDesign = New concrete.ConcreteMember(_oBeam, _oDesignCode, sTempPath)
        oBeamDesign.oModel = UIControl.oModel
        oBeamDesign.oUIMember = UIObject
        oBeamDesign.LDB = UIControl.oLDBConcrete

        oBeamDesign.Design(PrintReport)


        ' Curves per item; the index follows the item order in the designer list.
        Dim arrCurves()() As Double = {oBeamDesign.URY, oBeamDesign.URshearZ, oBeamDesign.URDisplacementZ, oBeamDesign.URZ, oBeamDesign.URshearY, oBeamDesign.URDisplacementY, oBeamDesign.URYZ, oBeamDesign.URNormalForce, oBeamDesign.URTorsion, oBeamDesign.URCrackingY, oBeamDesign.URCrackingZ}
        Dim arrTexts() As String = {UIControl.oLanguage.GiveLine(271), UIControl.oLanguage.GiveLine(272), UIControl.oLanguage.GiveLine(273), UIControl.oLanguage.GiveLine(274), UIControl.oLanguage.GiveLine(275), UIControl.oLanguage.GiveLine(276), UIControl.oLanguage.GiveLine(277), UIControl.oLanguage.GiveLine(281), UIControl.oLanguage.GiveLine(292), UIControl.oLanguage.GiveLine(1427), UIControl.oLanguage.GiveLine(1428)}

        Dim nSelected As Integer = ComboBox_ConcreteRatio.SelectedIndex
        If nSelected < 0 Then nSelected = 0
        arrRatioCurve = arrCurves(nSelected)

        ' Blocks the SelectedIndexChanged handler while the item texts are replaced.
        Dim bAllowModelUpdate As Boolean = AllowModelUpdate
        AllowModelUpdate = False
        For iItem As Integer = 0 To arrCurves.Length - 1
            ComboBox_ConcreteRatio.Items(iItem) = arrTexts(iItem) & String.Format("{0:0}", 100 * LargestValue(arrCurves(iItem))) & " %)"
        Next
        AllowModelUpdate = bAllowModelUpdate

        ' Exactly 1 counts as OK.
        Label_MaxRatio.Text = String.Format("{0:0}", 100 * oBeamDesign.UR) & " %"
        If oBeamDesign.UR > 1 Then
            PictureBox_IsOK.BackgroundImage = ImageList_OK_notOK.Images.Item("NotOK.png")
        Else
            PictureBox_IsOK.BackgroundImage = ImageList_OK_notOK.Images.Item("OK.png")
        End If

        PictureBox_Ratios.Invalidate()

    End Sub

    Private Function LargestValue(ByVal arrValues() As Double) As Double
        Dim nLargest As Double = 0
        If arrValues Is Nothing Then Return 0
        For Each nValue As Double In arrValues
            If nValue > nLargest Then nLargest = nValue
        Next
        Return nLargest
    End Function

    ''' <summary>
    ''' Draws the member's section with every bar of UIObject (through LanlaRa.CrossSectionPlot,
    ''' which writes a PNG) into oRebarPicture.
    ''' </summary>
    Private Sub DrawRebarPicture()

        oRebarPicture = Nothing
        If UIObject Is Nothing OrElse UIObject.Section Is Nothing Then Exit Sub

        Dim oRebars As New clsRebarCrossSection
        For iBar As Integer = 0 To UIObject.MainRebarDiameters.Count - 1
            oRebars.MainRebarDiameters.Add(UIObject.MainRebarDiameters(iBar))
            oRebars.MainRebarY.Add(UIObject.MainRebarY(iBar))
            oRebars.MainRebarZ.Add(UIObject.MainRebarZ(iBar))
            oRebars.MainRebarTypes.Add(UIObject.MainBarTypes(iBar))
        Next

        Dim oPlot As New LanlaRa.CrossSectionPlot
        oPlot.Width = PictureBox_Rebars.Width
        oPlot.Height = PictureBox_Rebars.Height
        oPlot.Scale = 10
        oPlot.Section = UIObject.Section
        oPlot.Rebars = oRebars
        oPlot.ConcreteCover = UIObject.ConcreteCover
        oPlot.DrawAxis = False
        oRebarPicture = DrawPlot(oPlot)

    End Sub

    ''' <summary>
    ''' Draws the plot (CrossSectionPlot writes a PNG) and returns the picture read back into
    ''' memory, so the file can be deleted at once; Nothing when no file was written.
    ''' </summary>
    Friend Shared Function DrawPlot(ByVal oPlot As LanlaRa.CrossSectionPlot) As Bitmap
        Dim sPicturePath As String = BrimevioFileIO.clsPaths.GetTempPath & System.Guid.NewGuid.ToString & ".png"
        oPlot.FilePath = sPicturePath
        oPlot.Draw()
        If IO.File.Exists(sPicturePath) = False Then Return Nothing
        Dim oPicture As Bitmap
        Using oImage As Image = Image.FromFile(sPicturePath)
            oPicture = New Bitmap(oImage)
        End Using
        IO.File.Delete(sPicturePath)
        Return oPicture
    End Function

    Private Sub PictureBox_Rebars_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Rebars.Paint
        If oRebarPicture Is Nothing Then Exit Sub
        e.Graphics.DrawImage(oRebarPicture, 0, 0, PictureBox_Rebars.Width, PictureBox_Rebars.Height)
    End Sub

    ''' <summary>
    ''' Draws the axes with the 100 % line and fills the area under the ratio curve, grey up to
    ''' 100 % and red above it.
    ''' </summary>
    Private Sub PictureBox_Ratios_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Ratios.Paint

        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias

        If arrRatioCurve Is Nothing OrElse arrRatioCurve.Length < 2 Then Exit Sub

        Dim nHeight As Integer = PictureBox_Ratios.Height
        Dim nWidth As Integer = PictureBox_Ratios.Width

        ' The scale never tops out below 100 %.
        Dim nLargestValue As Double = 1.0
        For Each nRatio As Double In arrRatioCurve
            If nRatio > nLargestValue Then nLargestValue = nRatio
        Next
        Dim nYScale As Double = (nHeight - nTopMargin - nBottomMargin) / nLargestValue

        Dim oFont As New Font("Sans Serif", 7)
        Dim oFarStringFormat As New StringFormat
        oFarStringFormat.Alignment = StringAlignment.Far
        oFarStringFormat.LineAlignment = StringAlignment.Center

        'Axes
        g.DrawLine(Pens.Black, nLeftMargin, nHeight - nBottomMargin, nWidth - nRightMargin + nArrowExtension, nHeight - nBottomMargin)
        g.DrawLine(Pens.Black, nLeftMargin, nHeight - nBottomMargin, nLeftMargin, nTopMargin - nArrowExtension)

        '100 % line
        Dim nValueY As Integer = CInt(nHeight - nBottomMargin - nYScale)
        g.DrawLine(Pens.LightGray, nLeftMargin, nValueY, nWidth - nRightMargin, nValueY)
        g.DrawString("100%", oFont, Brushes.Black, nWidth - 2, nValueY, oFarStringFormat)

        'Curve
        Dim nNumberOfPoints As Integer = arrRatioCurve.GetUpperBound(0)
        Dim nStepSize As Double = (nWidth - nLeftMargin - nRightMargin) / nNumberOfPoints
        Dim arrPDraw(nNumberOfPoints + 2) As Point
        Dim arrPDraw2(nNumberOfPoints + 2) As Point
        arrPDraw(0) = New Point(nLeftMargin, nHeight - nBottomMargin)
        arrPDraw2(0) = arrPDraw(0)
        For nPoint As Integer = 0 To nNumberOfPoints
            Dim nPosX As Integer = CInt(nLeftMargin + nPoint * nStepSize)
            arrPDraw(nPoint + 1) = New Point(nPosX, CInt(nHeight - nBottomMargin - arrRatioCurve(nPoint) * nYScale))
            arrPDraw2(nPoint + 1) = New Point(nPosX, CInt(nHeight - nBottomMargin - Math.Min(arrRatioCurve(nPoint), 1) * nYScale))
        Next
        arrPDraw(nNumberOfPoints + 2) = New Point(nWidth - nRightMargin, nHeight - nBottomMargin)
        arrPDraw2(nNumberOfPoints + 2) = arrPDraw(nNumberOfPoints + 2)

        g.FillPolygon(New SolidBrush(Color.FromArgb(255, 255, 100, 100)), arrPDraw)
        g.FillPolygon(New SolidBrush(Color.FromArgb(255, 200, 200, 200)), arrPDraw2)

    End Sub

    Private Sub ComboBox_ConcreteRatio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_ConcreteRatio.SelectedIndexChanged
        If _bAllowModelUpdate = False Then Exit Sub

        AnalyzeConcreteBeam(False)
        PictureBox_Ratios.Invalidate()

    End Sub

End Class
