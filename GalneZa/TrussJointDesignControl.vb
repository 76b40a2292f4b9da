' Runs a steel truss joint check for the joint held in UIObject and shows its results.
' AnalyzeTrussJoint builds a fresh Steel.TrussJoint from model elements looked up by name and
' calculates it. It then fills the combo box with one utilization entry per attached brace and
' sets the overall ratio label and OK image. The paint handler reads the per-check ratios of the
' brace chosen in the combo box and draws them as a bar diagram. TrussDesign is the state the two
' share, so the diagram shows analysed values only after AnalyzeTrussJoint has run, and
' AllowUpdate mutes combo box repaints while the entries are rebuilt.
Imports JalmeTra.Settings

Imports Timber
Imports concrete

''' <summary>
''' Expects UIObject and UIControl to be assigned by the owning code; nothing in this class creates
''' them.
''' </summary>
Public Class TrussJointDesignControl
#Region "Declarations"

    Public UIObject As JalmeTra.clsUITrussJoint
    ''' <summary>
    ''' False only while AnalyzeTrussJoint repopulates the combo box, so the SelectedIndexChanged
    ''' events that this causes do not trigger a repaint partway through the update.
    ''' </summary>
    Dim AllowUpdate As Boolean = True
    Public UIControl As StaticsUI
    Dim ResultsPicture As New PictureBox
    ''' <summary>
    ''' Holds the results of the last analysis, which the paint handler reads; AnalyzeTrussJoint
    ''' replaces it with a new object on each run.
    ''' </summary>
    Dim TrussDesign As New Steel.TrussJoint
#End Region

#Region "General"
   
    ''' <summary>
    ''' Does nothing until a language is loaded. The analysis is rerun so the combo box entries,
    ''' whose labels come from language lines, are rebuilt in the new language.
    ''' </summary>
    Public Sub UpdateLanguage()
        If UIControl.oLanguage Is Nothing Then Exit Sub
        Me.GroupBox_Ratio.Text = UIControl.oLanguage.GiveLine(270)

        AnalyzeTrussJoint(False)
    End Sub
    Public Sub AnalyzeTrussJoint(ByVal PrintReport As Boolean)
        If UIObject Is Nothing Then Exit Sub
        ' When the model results are not valid, the control keeps showing whatever it displayed
        ' before.
        If UIControl.ResultsAreValid = False Then Exit Sub

        ' The ratio group box is enabled only with a license, but the analysis below still runs
        ' either way.
        Me.GroupBox_Ratio.Enabled = UIControl.License

        ' A new GUID is appended to the temp path, so each run gets a distinct report folder path.
        Dim FilePath As String = BrimevioFileIO.clsPaths.GetTempPath & System.Guid.NewGuid.ToString

        ' A new joint for each run, so braces of the previously shown joint do not carry over.
        TrussDesign = New Steel.TrussJoint
        TrussDesign.ReportFolder = FilePath
        TrussDesign.oDesignCode = UIControl.DesignCode
        TrussDesign.LDB = UIControl.oLDBSteel

        TrussDesign.a = UIObject.Welda
        TrussDesign.g = UIObject.Gap

        TrussDesign.Name = UIObject.Name
        ' Elements are fetched from the model by name and type string, so the joint is built from
        ' model objects rather than UI objects. Only the chord is set unconditionally; each of the
        ' four braces is optional.
        TrussDesign.JointNode = UIControl.oModel.GetElement(UIObject.Node.Name, "clsNode")

        TrussDesign.Chord = UIControl.oModel.GetElement(UIObject.Chord.Name, "clsBeamSteel")
        If UIObject.Diagonal1 Is Nothing = False Then TrussDesign.Diagonal1 = UIControl.oModel.GetElement(UIObject.Diagonal1.Name, "clsBeamSteel")
        If UIObject.Diagonal2 Is Nothing = False Then TrussDesign.Diagonal2 = UIControl.oModel.GetElement(UIObject.Diagonal2.Name, "clsBeamSteel")
        If UIObject.Vertical3 Is Nothing = False Then TrussDesign.VerticalUpper = UIControl.oModel.GetElement(UIObject.Vertical3.Name, "clsBeamSteel")
        If UIObject.Vertical4 Is Nothing = False Then TrussDesign.VerticalLower = UIControl.oModel.GetElement(UIObject.Vertical4.Name, "clsBeamSteel")

        ' Calculate receives the PrintReport flag unchanged, and exactly one of these two branches
        ' runs.
        If PrintReport = True Then
            TrussDesign.Calculate(True)
        End If

        If PrintReport = False Then
            TrussDesign.Calculate(False)
        End If


        AllowUpdate = False
        Dim NrOfElements As Integer = 0
        If UIObject.Diagonal1 Is Nothing = False Then NrOfElements += 1
        If UIObject.Diagonal2 Is Nothing = False Then NrOfElements += 1
        If UIObject.Vertical3 Is Nothing = False Then NrOfElements += 1
        If UIObject.Vertical4 Is Nothing = False Then NrOfElements += 1


        ' Entries are added only for braces that are present, always in the order Diagonal1,
        ' Diagonal2, Vertical3, Vertical4. The paint handler relies on this order to map a
        ' selected index back to a brace number. Example: a URElement1 of 0.834 is formatted by
        ' {0:0} as 83.
        Me.ComboBox_SteelRatio.Items.Clear()

        If UIObject.Diagonal1 Is Nothing = False Then
            ComboBox_SteelRatio.Items.Add(UIControl.oLanguage.GiveLine(742) + " 1 " + String.Format("{0:0}", 100 * TrussDesign.URElement1) + " %)")
        End If

        If UIObject.Diagonal2 Is Nothing = False Then
            ComboBox_SteelRatio.Items.Add(UIControl.oLanguage.GiveLine(742) + " 2 " + String.Format("{0:0}", 100 * TrussDesign.URElement2) + " %)")
        End If

        If UIObject.Vertical3 Is Nothing = False Then
            ComboBox_SteelRatio.Items.Add(UIControl.oLanguage.GiveLine(743) + " 3 " + String.Format("{0:0}", 100 * TrussDesign.URElement3) + " %)")
        End If
        If UIObject.Vertical4 Is Nothing = False Then
            ComboBox_SteelRatio.Items.Add(UIControl.oLanguage.GiveLine(743) + " 4 " + String.Format("{0:0}", 100 * TrussDesign.URElement4) + " %)")
        End If

        If UIObject.Diagonal1 Is Nothing = False Then
            ComboBox_SteelRatio.SelectedIndex = 0
        Else
            ComboBox_SteelRatio.SelectedIndex = 0
        End If

        ' The NotOK image is shown only when UR is above 1, and a ratio of exactly 1 still counts
        ' as OK. Example: a UR of 1.004 displays as 100 % but shows NotOK.
        Label_MaxRatio.Text = String.Format("{0:0}", 100 * TrussDesign.UR) + " %"
        If TrussDesign.UR > 1 Then
            PictureBox_IsOK.BackgroundImage = ImageList_OK_notOK.Images("NotOK.png")
        End If
        If TrussDesign.UR <= 1 Then
            PictureBox_IsOK.BackgroundImage = ImageList_OK_notOK.Images("OK.png")
        End If
        ' An explicit repaint is needed here because the selection change above was muted by
        ' AllowUpdate.
        PictureBox_Ratios.Invalidate()
        AllowUpdate = True
    End Sub
#End Region

#Region "Picturebox draw"
    Private Sub TrussJointDesignControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The paint handler is attached at load time rather than through a Handles clause.
        AddHandler Me.PictureBox_Ratios.Paint, AddressOf Me.ResultPicture_Paint
    End Sub

    Private Sub ResultPicture_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim RatioDiagram As New JalmeTra.BarDiagram
        RatioDiagram.g = g
        RatioDiagram.VerticalLabelText = UIControl.oLanguage.GiveLine(287)
        RatioDiagram.Height = PictureBox_Ratios.Height
        RatioDiagram.Width = PictureBox_Ratios.Width

        ' ElementNumbers maps a combo box index to a brace number from 1 to 4, following the order
        ' in which AnalyzeTrussJoint adds entries. Example: with only Diagonal2 and Vertical4
        ' present, it becomes {2, 4, 0, 0}, so selecting index 1 draws brace 4.
        Dim ConstrainedElements(3) As Boolean
        Dim ElementNumbers(3) As Integer

        If UIObject.Diagonal1 Is Nothing Then ConstrainedElements(0) = False Else ConstrainedElements(0) = True
        If UIObject.Diagonal2 Is Nothing Then ConstrainedElements(1) = False Else ConstrainedElements(1) = True
        If UIObject.Vertical3 Is Nothing Then ConstrainedElements(2) = False Else ConstrainedElements(2) = True
        If UIObject.Vertical4 Is Nothing Then ConstrainedElements(3) = False Else ConstrainedElements(3) = True

        Dim ListIndex As Integer = 0
        For i As Integer = 0 To 3
            If ConstrainedElements(i) = True Then
                ElementNumbers(ListIndex) = i + 1
                ListIndex += 1
            End If
        Next


        ' Nothing is drawn before an analysis has filled the combo box or while no entry is
        ' selected.
        If ComboBox_SteelRatio.Items.Count = 0 Or ComboBox_SteelRatio.SelectedIndex = -1 Then Return
        Dim TempElementNumber As Integer = ElementNumbers(ComboBox_SteelRatio.SelectedIndex)

        ' Each brace contributes six ratios in the same order. The descriptions are added in the
        ' matching order, so each bar lines up with its own label.
        If TempElementNumber = 1 Then
            RatioDiagram.Ratios.Add(TrussDesign.URFaceFailure1)
            RatioDiagram.Ratios.Add(TrussDesign.URBuckling1)
            RatioDiagram.Ratios.Add(TrussDesign.URBraceFailure1)
            RatioDiagram.Ratios.Add(TrussDesign.URWeld1)
            RatioDiagram.Ratios.Add(TrussDesign.URPunching1)
            RatioDiagram.Ratios.Add(TrussDesign.URChordShear1)

            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(745))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(750))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(746))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(747))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(748))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(749))
        End If
        If TempElementNumber = 2 Then
            RatioDiagram.Ratios.Add(TrussDesign.URFaceFailure2)
            RatioDiagram.Ratios.Add(TrussDesign.URBuckling2)
            RatioDiagram.Ratios.Add(TrussDesign.URBraceFailure2)
            RatioDiagram.Ratios.Add(TrussDesign.URWeld2)
            RatioDiagram.Ratios.Add(TrussDesign.URPunching2)
            RatioDiagram.Ratios.Add(TrussDesign.URChordShear2)

            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(745))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(750))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(746))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(747))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(748))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(749))
        End If
        If TempElementNumber = 3 Then
            RatioDiagram.Ratios.Add(TrussDesign.URFaceFailure3)
            RatioDiagram.Ratios.Add(TrussDesign.URBuckling3)
            RatioDiagram.Ratios.Add(TrussDesign.URBraceFailure3)
            RatioDiagram.Ratios.Add(TrussDesign.URWeld3)
            RatioDiagram.Ratios.Add(TrussDesign.URPunching3)
            RatioDiagram.Ratios.Add(TrussDesign.URChordShear3)

            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(745))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(750))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(746))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(747))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(748))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(749))

        End If
        If TempElementNumber = 4 Then
            RatioDiagram.Ratios.Add(TrussDesign.URFaceFailure4)
            RatioDiagram.Ratios.Add(TrussDesign.URBuckling4)
            RatioDiagram.Ratios.Add(TrussDesign.URBraceFailure4)
            RatioDiagram.Ratios.Add(TrussDesign.URWeld4)
            RatioDiagram.Ratios.Add(TrussDesign.URPunching4)
            RatioDiagram.Ratios.Add(TrussDesign.URChordShear4)

            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(745))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(750))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(746))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(747))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(748))
            RatioDiagram.Descriptions.Add(UIControl.oLanguage.GiveLine(749))
        End If

        RatioDiagram.Draw()


    End Sub

    ''' <summary>
    ''' Ignored while AllowUpdate is False. Otherwise only a repaint is needed, since the paint
    ''' handler reads the new selection itself.
    ''' </summary>
    Private Sub ComboBox_SteelRatio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_SteelRatio.SelectedIndexChanged
        If AllowUpdate = False Then Exit Sub

        PictureBox_Ratios.Invalidate()

    End Sub
#End Region
End Class
