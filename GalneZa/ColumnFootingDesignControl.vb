Imports JalmeTra

''' <summary>
''' Panel that designs the selected column footing with ColumnFooting.ColumnFooting, charts the
''' ratios of the chosen group of checks (slab, pier, soil and stability), shows the highest
''' utilisation with an OK or not-OK image and draws the slab section with its reinforcement.
''' </summary>
Public Class ColumnFootingDesignControl
    Inherits UserControl

    Dim oFootingDesign As ColumnFooting.ColumnFooting = Nothing

    Const nBottomMargin As Integer = 20
    ''' <summary>
    ''' Also used by the designer as the selector's x position.
    ''' </summary>
    Const nArrowExtension As Integer = 15

    ''' <summary>
    ''' Slab section with its bars, drawn by AnalyzeColumnFooting and shown by PictureBox_Rebars.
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

    Private _oFooting As clsColumnFooting
    Public Property Footing() As clsColumnFooting
        Get
            Return _oFooting
        End Get
        Set(ByVal value As clsColumnFooting)
            _oFooting = value
        End Set
    End Property

    Private _oUIObject As clsUIColumnFooting
    Public Property UIObject() As clsUIColumnFooting
        Get
            Return _oUIObject
        End Get
        Set(ByVal value As clsUIColumnFooting)
            _oUIObject = value
        End Set
    End Property

    ''' <summary>
    ''' Refreshes the panel from UIObject. Without a license the ratio group is disabled.
    ''' </summary>
    Public Sub UpdateControl()

        If UIObject Is Nothing Then
            Exit Sub
        End If

        GroupBox_Ratio.Enabled = UIControl.License

        ComboBox_FootingRatio.SelectedIndex = 0
        AnalyzeColumnFooting(False)

    End Sub

    Public Sub UpdateLanguage()

        If UIControl.oLanguage Is Nothing Then Exit Sub
        GroupBox_Ratio.Text = UIControl.oLanguage.GiveLine(270)
        AnalyzeColumnFooting(False)

    End Sub

    Public Sub AnalyzeColumnFooting(ByVal PrintReport As Boolean)

        If Footing Is Nothing Then Exit Sub

        If UIControl.ResultsAreValid = False Then
            oFootingDesign = Nothing
            oRebarPicture = Nothing
            PictureBox_Ratios.Invalidate()
            Exit Sub
        End If

        ' A new GUID is appended to the temp path, so each design run gets its own folder.
        Dim sTempPath As String = BrimevioFileIO.clsPaths.GetTempPath
        sTempPath &= System.Guid.NewGuid.ToString

        oFootingDesign = New ColumnFooting.ColumnFooting(_oFooting, UIControl.DesignCode, sTempPath)
        oFootingDesign.LDB = UIControl.oLDBFooting
        oFootingDesign.LDBConcrete = UIControl.oLDBConcrete
        oFootingDesign.Design(PrintReport)


        ' Exactly 1 counts as OK.
        Label_MaxRatio.Text = String.Format("{0:0}", 100 * oFootingDesign.UR) & " %"
        If oFootingDesign.UR > 1 Then
            PictureBox_IsOK.BackgroundImage = ImageList_OK_notOK.Images.Item("NotOK.png")
        Else
            PictureBox_IsOK.BackgroundImage = ImageList_OK_notOK.Images.Item("OK.png")
        End If

        DrawRebarPicture()

        PictureBox_Ratios.Invalidate()
        PictureBox_Rebars.Invalidate()

    End Sub

    ''' <summary>
    ''' Draws the slab section cut along X with its bars (through LanlaRa.CrossSectionPlot)
    ''' into oRebarPicture.
    ''' </summary>
    Private Sub DrawRebarPicture()

        oRebarPicture = Nothing
        If oFootingDesign.CrossSectionSlabX.Section Is Nothing Then Exit Sub

        Dim oPlot As New LanlaRa.CrossSectionPlot
        oPlot.Width = PictureBox_Rebars.Width
        oPlot.Height = PictureBox_Rebars.Height
        oPlot.Scale = 10
        oPlot.Section = oFootingDesign.CrossSectionSlabX.Section
        oPlot.Rebars = oFootingDesign.CrossSectionSlabX.Rebars
        oPlot.ConcreteCover = _oFooting.ConcreteCover
        oPlot.DrawAxis = False
        oPlot.ClipHorizontal = True
        oRebarPicture = ConcreteMemberDesignControl.DrawPlot(oPlot)

    End Sub

    Private Sub PictureBox_Rebars_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Rebars.Paint
        If oRebarPicture Is Nothing Then Exit Sub
        e.Graphics.DrawImage(oRebarPicture, 0, 0, PictureBox_Rebars.Width, PictureBox_Rebars.Height)
    End Sub

    ''' <summary>
    ''' One bar per check of the selected group: 0 slab, 1 pier, 2 soil and stability.
    ''' </summary>
    Private Sub PictureBox_Ratios_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Ratios.Paint

        If oFootingDesign Is Nothing Then Exit Sub

        Dim RatioDiagram As New JalmeTra.BarDiagram
        RatioDiagram.g = e.Graphics
        RatioDiagram.VerticalLabelText = UIControl.oLanguage.GiveLine(287)
        RatioDiagram.Height = PictureBox_Ratios.Height
        RatioDiagram.Width = PictureBox_Ratios.Width
        RatioDiagram.BottomMargin = nBottomMargin

        ' Each Ratios entry is paired by position with the Descriptions entry at the same place.
        With oFootingDesign
            Select Case ComboBox_FootingRatio.SelectedIndex
                Case 1
                    RatioDiagram.Ratios.AddRange(New Double() {.MaxURXPierValue, .MaxURYPierValue, .MaxURXYPierValue, .MaxURshearXPierValue, .MaxURshearYPierValue, .MaxURCrackingPierXValue, .MaxURCrackingPierYValue})
                    RatioDiagram.Descriptions.AddRange(New String() {"M x", "M y", "M xy", "V x", "V y", "w x", "w y"})
                Case 2
                    RatioDiagram.Ratios.AddRange(New Double() {.URPressureValue, .URMomentXStabilityValue, .URMomentYStabilityValue, .URUpliftValue})
                    RatioDiagram.Descriptions.AddRange(New String() {"σ soil", "EQU x", "EQU y", "Uplift"})
                Case Else
                    RatioDiagram.Ratios.AddRange(New Double() {.MaxURXSlabValue, .MaxURYSlabValue, .MaxURshearXSlabValue, .MaxURshearYSlabValue, .MaxURCrackingSlabXValue, .MaxURCrackingSlabYValue, .URPunchingValue})
                    RatioDiagram.Descriptions.AddRange(New String() {"M x", "M y", "V x", "V y", "w x", "w y", "Punch."})
            End Select
        End With
        RatioDiagram.HorizontalSpacing = CInt((RatioDiagram.Width - RatioDiagram.LeftMargin - RatioDiagram.RightMargin) / (RatioDiagram.Ratios.Count + 1))

        RatioDiagram.Draw()

    End Sub

    Private Sub ComboBox_FootingRatio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_FootingRatio.SelectedIndexChanged
        PictureBox_Ratios.Invalidate()
    End Sub

End Class
