''' <summary>
''' Keeps a results-and-view panel in step with the drawing settings held by oStaticsUI.oGDIView,
''' and writes each user change back into them before calling oStaticsUI.RefreshView. UpdateForm
''' copies the view state into the controls while AllowUpdate is False, so the handlers, which all
''' test AllowUpdate first, do not echo those programmatic changes back into the view. The methods
''' that may be called from other threads (UpdateLanguage, SetResultsAvailability,
''' UpdateCombinationList) re-run themselves on the UI thread through Invoke. Elevation and grid
''' values are kept per 2D plane in private fields, so switching planes and back restores what was
''' last committed for that plane.
''' </summary>
Public Class frmView
    ''' <summary>
    ''' Must be assigned before the form loads, because Load calls UpdateForm and every handler
    ''' dereferences it without a null check.
    ''' </summary>
    Public oStaticsUI As StaticsUI
    ''' <summary>
    ''' Starts False, so control events raised while the designer builds the form are ignored until
    ''' UpdateForm finishes.
    ''' </summary>
    Public AllowUpdate As Boolean = False
    ''' <summary>
    ''' Last committed grid spacing for each base plane, default 1; written when the grid box loses
    ''' focus and put back into the box when that plane's radio button is checked.
    ''' </summary>
    Dim GridXZ As Double = 1
    Dim GridYZ As Double = 1
    Dim GridXY As Double = 1
    ''' <summary>
    ''' Last committed elevation for each base plane, default 0, handled the same way as the grid
    ''' fields.
    ''' </summary>
    Dim ElevationXZ As Double = 0.0
    Dim ElevationYZ As Double = 0.0
    Dim ElevationXY As Double = 0.0

    ''' <summary>
    ''' A user close only hides the form and cancels the close, so the instance and its control
    ''' state survive for the next Show. Deformations and reactions are switched off and both
    ''' response selections set to -1, the value UpdateResults uses for no selection, so no result
    ''' overlay stays on the drawing. Closes for any other reason go ahead normally.
    ''' </summary>
    Private Sub frmView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            oStaticsUI.oGDIView.ShowDeformations = False
            oStaticsUI.oGDIView.ShowReactions = False
            oStaticsUI.oGDIView.SelectedMemberResponse = -1
            oStaticsUI.oGDIView.SelectedReactionResponse = -1
            oStaticsUI.RefreshView()
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub frmView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateForm()
    End Sub


    Delegate Sub UpdateLanguageDelegate()
    Sub UpdateLanguage()

        If Me.InvokeRequired Then
            Dim d As New UpdateLanguageDelegate(AddressOf UpdateLanguage)
            Me.Invoke(d, New Object() {})
        Else
            If oStaticsUI.ResultsAreValid Then Text = oStaticsUI.oLanguage.GiveLine(483)
            If Not oStaticsUI.ResultsAreValid Then Text = oStaticsUI.oLanguage.GiveLine(482)
            RadioButtonXY.Text = "XY " & oStaticsUI.oLanguage.GiveLine(162)
            RadioButtonXZ.Text = "XZ " & oStaticsUI.oLanguage.GiveLine(162)
            RadioButtonYZ.Text = "YZ " & oStaticsUI.oLanguage.GiveLine(162)
            RadioButton3D.Text = "3D " & oStaticsUI.oLanguage.GiveLine(160)
            LabelElevation.Text = oStaticsUI.oLanguage.GiveLine(163)
            LabelGrid.Text = oStaticsUI.oLanguage.GiveLine(165)
            CheckBoxCrossSections.Text = oStaticsUI.oLanguage.GiveLine(166)
            CheckBoxAnalysisDetails.Text = oStaticsUI.oLanguage.GiveLine(167)
            CheckBoxNames.Text = oStaticsUI.oLanguage.GiveLine(168)
            GroupBoxResults.Text = oStaticsUI.oLanguage.GiveLine(169)
            GroupBoxView.Text = oStaticsUI.oLanguage.GiveLine(162)
            TabControlREsults.TabPages(0).Text = oStaticsUI.oLanguage.GiveLine(170)
            TabControlREsults.TabPages(1).Text = oStaticsUI.oLanguage.GiveLine(171)
            TabControlREsults.TabPages(2).Text = oStaticsUI.oLanguage.GiveLine(172)
            LabelLoadCombination.Text = oStaticsUI.oLanguage.GiveLine(173)
        End If
    End Sub


    ''' <summary>
    ''' Setting AllowUpdate False first stops the Checked and Value assignments below from firing
    ''' handlers that would write into the view or call Create2DView. RefreshView runs before
    ''' AllowUpdate goes back to True.
    ''' </summary>
    Sub UpdateForm()
        '//BRIMEVIO form update system - need to be called when:
        '//a) form opened
        '//b) model opened
        '//c) new model opened

        Me.AllowUpdate = False

        ' Because the response is forced to 4 here, of the six checks below only the RadioButtonMy
        ' one can match each time the form is updated.
        oStaticsUI.oGDIView.SelectedMemberResponse = 4

        CheckBoxNames.Checked = oStaticsUI.oGDIView.ShowMemberNames
        CheckBoxCrossSections.Checked = oStaticsUI.oGDIView.ShowShapes
        CheckBoxAnalysisDetails.Checked = oStaticsUI.oGDIView.ShowLocalCoordinateSystem

        '// Open to Forces view
        TabPageForces.Select()

        If oStaticsUI.oGDIView.SelectedMemberResponse = 0 Then RadioButtonFx.Checked = True
        If oStaticsUI.oGDIView.SelectedMemberResponse = 1 Then RadioButtonFy.Checked = True
        If oStaticsUI.oGDIView.SelectedMemberResponse = 2 Then RadioButtonFz.Checked = True
        If oStaticsUI.oGDIView.SelectedMemberResponse = 3 Then RadioButtonMx.Checked = True
        If oStaticsUI.oGDIView.SelectedMemberResponse = 4 Then RadioButtonMy.Checked = True
        If oStaticsUI.oGDIView.SelectedMemberResponse = 5 Then RadioButtonMz.Checked = True

        ' A TrackBar throws ArgumentOutOfRangeException if the assigned value lies outside its
        ' Minimum and Maximum, so each scale must stay within its slider's range.
        Slider_Deformations.Value = oStaticsUI.oGDIView.DeformationScale
        SliderForces.Value = oStaticsUI.oGDIView.MemberForceScaleFactor
        SliderReactions.Value = oStaticsUI.oGDIView.ReactionScaleFactor

        'set views
        If oStaticsUI.oGDIView.WorkPlane Is Nothing Then
            ' Checking this while AllowUpdate is False does not run RadioButton3D_CheckedChanged;
            ' the work plane is already Nothing in this branch.
            RadioButton3D.Checked = True
            TextBoxElevation.Enabled = False
            TextBoxGrid.Enabled = False
            TextBoxElevation.Text = ""
            TextBoxGrid.Text = ""

            PictureBox3DHelp.Visible = True
            PictureBox2DHelp.Visible = False
        Else

            ' The two text boxes are filled three times in this branch: from the work plane, then
            ' from the stored per-plane field, then again from the work plane on the last two
            ' lines. The final text is the work plane's own value, so if ElevationXY is 0 but the
            ' XY work plane's elevation is 3, the box ends up showing 3.
            Dim ws As PririTix.clsWorkPlane = oStaticsUI.oGDIView.WorkPlane
            TextBoxElevation.Text = ws.Elevation
            TextBoxGrid.Text = ws.GridSpacing

            PictureBox3DHelp.Visible = False
            PictureBox2DHelp.Visible = True
            ' Checking a plane button here does not call Create2DView, because AllowUpdate is
            ' False, so the existing work plane object is kept as it is.
            If ws.BasePlane = PririTix.clsWorkPlane.BasePlanes.XOY Then
                RadioButtonXY.Checked = True
                TextBoxElevation.Text = ElevationXY
                TextBoxGrid.Text = GridXY
            End If
            If ws.BasePlane = PririTix.clsWorkPlane.BasePlanes.XOZ Then
                RadioButtonXZ.Checked = True
                TextBoxElevation.Text = ElevationXZ
                TextBoxGrid.Text = GridXZ
            End If
            If ws.BasePlane = PririTix.clsWorkPlane.BasePlanes.YOZ Then
                RadioButtonYZ.Checked = True
                TextBoxElevation.Text = ElevationYZ
                TextBoxGrid.Text = GridYZ
            End If
            TextBoxElevation.Enabled = True
            TextBoxGrid.Enabled = True

            TextBoxElevation.Text = oStaticsUI.oGDIView.WorkPlane.Elevation
            TextBoxGrid.Text = oStaticsUI.oGDIView.WorkPlane.GridSpacing
        End If

        oStaticsUI.RefreshView()
        Me.AllowUpdate = True
    End Sub


    Delegate Sub AvailabilityDelegate(ByVal bstate As Boolean)
    Sub SetResultsAvailability(ByVal bState As Boolean)
        '//needs to have GroupBoxResults.Invoke - since you may call this
        '// from anywhere

        If GroupBoxResults.InvokeRequired Or TabControlREsults.InvokeRequired Then
            Dim d As New AvailabilityDelegate(AddressOf SetResultsAvailability)
            Me.Invoke(d, New Object() {bState})
        Else

            If bState Then Text = oStaticsUI.oLanguage.GiveLine(483)
            If Not bState Then Me.Text = oStaticsUI.oLanguage.GiveLine(482)

            GroupBoxResults.Enabled = bState
            TabControlREsults.Enabled = bState
        End If
    End Sub

    ''' <summary>
    ''' One box drives both member and node names. UpdateForm reads back only ShowMemberNames, so
    ''' node names follow the box on the next toggle.
    ''' </summary>
    Private Sub CheckBoxNames_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxNames.CheckedChanged
        '// Link to view
        If Me.AllowUpdate = True Then
            oStaticsUI.oGDIView.ShowMemberNames = CheckBoxNames.Checked
            oStaticsUI.oGDIView.ShowNodeNames = CheckBoxNames.Checked
            oStaticsUI.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' Shapes and supports are shown or hidden together. UpdateForm restores the box from
    ''' ShowShapes alone.
    ''' </summary>
    Private Sub CheckBoxCrossSections_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCrossSections.CheckedChanged
        '// Link to view
        If Me.AllowUpdate = True Then
            oStaticsUI.oGDIView.ShowShapes = CheckBoxCrossSections.Checked
            oStaticsUI.oGDIView.ShowSupports = CheckBoxCrossSections.Checked
            oStaticsUI.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' One box switches local axes, loads and support details together. ShowLocalCoordinateSystem
    ''' is assigned twice, and UpdateForm restores the box from that flag.
    ''' </summary>
    Private Sub CheckBoxAnalysisDetails_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAnalysisDetails.CheckedChanged
        If Me.AllowUpdate = True Then
            oStaticsUI.oGDIView.ShowLocalCoordinateSystem = CheckBoxAnalysisDetails.Checked
            oStaticsUI.oGDIView.ShowLoads = CheckBoxAnalysisDetails.Checked
            oStaticsUI.oGDIView.ShowSupportDetails = CheckBoxAnalysisDetails.Checked
            oStaticsUI.oGDIView.ShowLocalCoordinateSystem = CheckBoxAnalysisDetails.Checked
            oStaticsUI.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' Turns deformation display on and clears the member response so that forces and deformations
    ''' are not drawn together.
    ''' </summary>
    Private Sub RadioButtonDeformations_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.AllowUpdate = True Then
            oStaticsUI.oGDIView.ShowDeformations = True
            oStaticsUI.oGDIView.SelectedMemberResponse = -1
            oStaticsUI.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' Member response indices run 0 to 5 for Fx, Fy, Fz, Mx, My, Mz, the mapping UpdateForm and
    ''' UpdateResults also use. CheckedChanged fires both on the button losing its check and on the
    ''' one gaining it, so acting only when Checked is True gives one refresh per click.
    ''' </summary>
    Private Sub RadioButtonFx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonFx.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonFx.Checked Then
                oStaticsUI.oGDIView.ShowDeformations = False
                oStaticsUI.oGDIView.SelectedMemberResponse = 0
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    Private Sub RadioButtonFy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonFy.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonFy.Checked Then
                oStaticsUI.oGDIView.ShowDeformations = False

                oStaticsUI.oGDIView.SelectedMemberResponse = 1
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    Private Sub RadioButtonFz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonFz.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonFz.Checked Then
                oStaticsUI.oGDIView.ShowDeformations = False
                oStaticsUI.oGDIView.SelectedMemberResponse = 2
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    Private Sub RadioButtonMx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonMx.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonMx.Checked Then
                oStaticsUI.oGDIView.ShowDeformations = False
                oStaticsUI.oGDIView.SelectedMemberResponse = 3
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    Private Sub RadioButtonMy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonMy.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonMy.Checked Then
                oStaticsUI.oGDIView.ShowDeformations = False
                oStaticsUI.oGDIView.SelectedMemberResponse = 4
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    Private Sub RadioButtonMz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonMz.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonMz.Checked Then
                oStaticsUI.oGDIView.ShowDeformations = False
                oStaticsUI.oGDIView.SelectedMemberResponse = 5
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scroll is raised by mouse or keyboard movement, not by setting Value in code, so
    ''' UpdateForm's slider assignments never reach this handler.
    ''' </summary>
    Private Sub Slider_Deformations_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Slider_Deformations.Scroll
        If Me.AllowUpdate = True Then
            oStaticsUI.oGDIView.DeformationScale = Slider_Deformations.Value
            oStaticsUI.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' Clearing WorkPlane returns the view to 3D. The elevation and grid boxes are blanked and
    ''' disabled, but the per-plane fields are kept, so picking a plane again restores them.
    ''' </summary>
    Private Sub RadioButton3D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3D.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButton3D.Checked Then

                PictureBox3DHelp.Visible = True
                PictureBox2DHelp.Visible = False

                oStaticsUI.oGDIView.WorkPlane = Nothing
                TextBoxElevation.Enabled = False
                TextBoxGrid.Enabled = False
                TextBoxElevation.Text = ""
                TextBoxGrid.Text = ""
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The box text is filled from the stored XY fields and then parsed back with StringToDouble to
    ''' build the work plane, so a new XY plane gets the last committed values, 0 and 1 by default.
    ''' The text is re-read from the box, so the work plane gets what the box holds after this round
    ''' trip through text.
    ''' </summary>
    Private Sub RadioButtonXY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonXY.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonXY.Checked Then

                PictureBox3DHelp.Visible = False
                PictureBox2DHelp.Visible = True

                TextBoxElevation.Text = ElevationXY
                TextBoxGrid.Text = GridXY

                oStaticsUI.Create2DView(PririTix.clsWorkPlane.BasePlanes.XOY, ZenneVan.clsTextConversion.StringToDouble(TextBoxElevation.Text), ZenneVan.clsTextConversion.StringToDouble(Me.TextBoxGrid.Text))
                TextBoxElevation.Enabled = True
                TextBoxGrid.Enabled = True
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the XY handler, using the XZ fields and the XOZ base plane.
    ''' </summary>
    Private Sub RadioButtonXZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonXZ.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonXZ.Checked Then
                PictureBox3DHelp.Visible = False
                PictureBox2DHelp.Visible = True

                TextBoxElevation.Text = ElevationXZ
                TextBoxGrid.Text = GridXZ

                oStaticsUI.Create2DView(PririTix.clsWorkPlane.BasePlanes.XOZ, ZenneVan.clsTextConversion.StringToDouble(Me.TextBoxElevation.Text), ZenneVan.clsTextConversion.StringToDouble(Me.TextBoxGrid.Text))
                TextBoxElevation.Enabled = True
                TextBoxGrid.Enabled = True
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the XY handler, using the YZ fields and the YOZ base plane.
    ''' </summary>
    Private Sub RadioButtonYZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonYZ.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonYZ.Checked Then
                PictureBox3DHelp.Visible = False
                PictureBox2DHelp.Visible = True

                TextBoxElevation.Text = ElevationYZ
                TextBoxGrid.Text = GridYZ

                oStaticsUI.Create2DView(PririTix.clsWorkPlane.BasePlanes.YOZ, ZenneVan.clsTextConversion.StringToDouble(Me.TextBoxElevation.Text), ZenneVan.clsTextConversion.StringToDouble(Me.TextBoxGrid.Text))
                TextBoxElevation.Enabled = True
                TextBoxGrid.Enabled = True
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wired to LostFocus and Leave rather than TextChanged, so a value is committed only when the
    ''' box loses focus, not on each keystroke; both events are raised, so it can run twice for one
    ''' focus change. Only the checked plane's field and the work plane are updated. In 3D none of
    ''' the branches run and WorkPlane, which is Nothing then, is not touched.
    ''' </summary>
    Private Sub TextBoxElevation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxElevation.LostFocus, TextBoxElevation.Leave
        If Me.AllowUpdate = True Then
            If RadioButtonXY.Checked Then ElevationXY = ZenneVan.clsTextConversion.StringToDouble(TextBoxElevation.Text)
            If RadioButtonXY.Checked Then oStaticsUI.oGDIView.WorkPlane.Elevation = ElevationXY
            If RadioButtonXZ.Checked Then ElevationXZ = ZenneVan.clsTextConversion.StringToDouble(TextBoxElevation.Text)
            If RadioButtonXZ.Checked Then oStaticsUI.oGDIView.WorkPlane.Elevation = ElevationXZ
            If RadioButtonYZ.Checked Then ElevationYZ = ZenneVan.clsTextConversion.StringToDouble(TextBoxElevation.Text)
            If RadioButtonYZ.Checked Then oStaticsUI.oGDIView.WorkPlane.Elevation = ElevationYZ
            oStaticsUI.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' Same commit rule as the elevation handler, applied to grid spacing.
    ''' </summary>
    Private Sub TextBoxGrid_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxGrid.LostFocus, TextBoxGrid.Leave
        If Me.AllowUpdate = True Then
            If RadioButtonXY.Checked Then GridXY = ZenneVan.clsTextConversion.StringToDouble(TextBoxGrid.Text)
            If RadioButtonXY.Checked Then oStaticsUI.oGDIView.WorkPlane.GridSpacing = GridXY
            If RadioButtonXZ.Checked Then GridXZ = ZenneVan.clsTextConversion.StringToDouble(TextBoxGrid.Text)
            If RadioButtonXZ.Checked Then oStaticsUI.oGDIView.WorkPlane.GridSpacing = GridXZ
            If RadioButtonYZ.Checked Then GridYZ = ZenneVan.clsTextConversion.StringToDouble(TextBoxGrid.Text)
            If RadioButtonYZ.Checked Then oStaticsUI.oGDIView.WorkPlane.GridSpacing = GridYZ
            oStaticsUI.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' Not guarded by AllowUpdate, because it changes only the zoom, not any control state.
    ''' </summary>
    Private Sub ButtonZoomExtends_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonZoomExtends.Click
        oStaticsUI.ZoomContents()
        oStaticsUI.RefreshView()
    End Sub

    ''' <summary>
    ''' The zero-based combo index is stored both on oStaticsUI and on the view, then the drawing
    ''' and the results tabs are refreshed.
    ''' </summary>
    Private Sub ComboBoxCombination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCombination.SelectedIndexChanged
        If Me.AllowUpdate = True Then
            oStaticsUI.CombinationNumber = ComboBoxCombination.SelectedIndex
            oStaticsUI.oGDIView.CombinationNumber = ComboBoxCombination.SelectedIndex
            oStaticsUI.RefreshView()
            oStaticsUI.RefreshResultsTabs()
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the overlay for the newly selected tab, keeping the component last chosen on that
    ''' tab.
    ''' </summary>
    Private Sub TabChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlREsults.SelectedIndexChanged
        If Me.AllowUpdate = True Then
            UpdateResults()
        End If
    End Sub

    Delegate Sub CombinationUpdateDelegate(ByVal CombinationList As String())
    ''' <summary>
    ''' The current selection is kept across the list swap. A remembered index of -1 becomes 0, and
    ''' an index beyond the new list falls back to 0. For example, with index 3 selected and a new
    ''' list of two items, 2 &gt;= 4 fails and index 0 is chosen. An empty list leaves nothing
    ''' selected. AllowUpdate is False during the swap, so the reselected index is not passed on to
    ''' oStaticsUI or to the view.
    ''' </summary>
    Sub UpdateCombinationList(ByVal CombinationList As String())

        If Me.ComboBoxCombination.InvokeRequired Then
            Dim d As New CombinationUpdateDelegate(AddressOf UpdateCombinationList)
            Me.Invoke(d, New Object() {CombinationList})
        Else
            Me.AllowUpdate = False
            Dim dSelectedIndex As Integer = ComboBoxCombination.SelectedIndex
            If dSelectedIndex = -1 Then dSelectedIndex = 0

            ComboBoxCombination.Items.Clear()
            ComboBoxCombination.Items.AddRange(CombinationList)

            If ComboBoxCombination.Items.Count >= dSelectedIndex + 1 Then
                ComboBoxCombination.SelectedIndex = dSelectedIndex
            ElseIf ComboBoxCombination.Items.Count > 0 Then
                ComboBoxCombination.SelectedIndex = 0
            End If
            Me.AllowUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' The slider value becomes the member force scale used to draw force diagrams.
    ''' </summary>
    Private Sub SliderForces_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SliderForces.Scroll
        If Me.AllowUpdate = True Then
            oStaticsUI.oGDIView.MemberForceScaleFactor = SliderForces.Value
            oStaticsUI.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' The slider value becomes the scale used to draw support reactions.
    ''' </summary>
    Private Sub SliderReactions_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SliderReactions.Scroll
        If Me.AllowUpdate = True Then
            oStaticsUI.oGDIView.ReactionScaleFactor = SliderReactions.Value
            oStaticsUI.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' Reaction indices run 0 to 5 for FX, FY, FZ, MX, MY, MZ. Unlike the member buttons, these
    ''' handlers do not clear deformations or the member response; UpdateResults does that when the
    ''' reactions tab is selected.
    ''' </summary>
    Private Sub RadioButtonReactionFX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonReactionFX.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonReactionFX.Checked Then
                oStaticsUI.oGDIView.SelectedReactionResponse = 0
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    Private Sub RadioButtonReactionFY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonReactionFY.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonReactionFY.Checked Then
                oStaticsUI.oGDIView.SelectedReactionResponse = 1
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    Private Sub RadioButtonReactionFZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonReactionFZ.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonReactionFZ.Checked Then
                oStaticsUI.oGDIView.SelectedReactionResponse = 2
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    Private Sub RadioButtonReactionMX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonReactionMx.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonReactionMx.Checked Then
                oStaticsUI.oGDIView.SelectedReactionResponse = 3
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    Private Sub RadioButtonReactionMY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonReactionMy.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonReactionMy.Checked Then
                oStaticsUI.oGDIView.SelectedReactionResponse = 4
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    Private Sub RadioButtonReactionMZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonReactionMz.CheckedChanged
        If Me.AllowUpdate = True Then
            If RadioButtonReactionMz.Checked Then
                oStaticsUI.oGDIView.SelectedReactionResponse = 5
                oStaticsUI.RefreshView()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects which result type is drawn from the active tab: 0 forces, 1 reactions, 2
    ''' deformations. Each branch clears the other two kinds, so only one result type is drawn at a
    ''' time. The chosen component comes from the radio buttons' current state, so returning to a
    ''' tab restores its last choice. Any other index, such as -1 when no tab is selected, changes
    ''' nothing but still refreshes.
    ''' </summary>
    Sub UpdateResults()
        If TabControlREsults.SelectedIndex = 0 Then
            'Selected forces tab
            oStaticsUI.oGDIView.ShowDeformations = False
            oStaticsUI.oGDIView.SelectedReactionResponse = -1
            If RadioButtonFx.Checked Then oStaticsUI.oGDIView.SelectedMemberResponse = 0
            If RadioButtonFy.Checked Then oStaticsUI.oGDIView.SelectedMemberResponse = 1
            If RadioButtonFz.Checked Then oStaticsUI.oGDIView.SelectedMemberResponse = 2
            If RadioButtonMx.Checked Then oStaticsUI.oGDIView.SelectedMemberResponse = 3
            If RadioButtonMy.Checked Then oStaticsUI.oGDIView.SelectedMemberResponse = 4
            If RadioButtonMz.Checked Then oStaticsUI.oGDIView.SelectedMemberResponse = 5
        End If

        If TabControlREsults.SelectedIndex = 1 Then
            'Selected reactions tab
            oStaticsUI.oGDIView.ShowDeformations = False
            oStaticsUI.oGDIView.SelectedMemberResponse = -1
            If RadioButtonReactionFX.Checked Then oStaticsUI.oGDIView.SelectedReactionResponse = 0
            If RadioButtonReactionFY.Checked Then oStaticsUI.oGDIView.SelectedReactionResponse = 1
            If RadioButtonReactionFZ.Checked Then oStaticsUI.oGDIView.SelectedReactionResponse = 2
            If RadioButtonReactionMx.Checked Then oStaticsUI.oGDIView.SelectedReactionResponse = 3
            If RadioButtonReactionMy.Checked Then oStaticsUI.oGDIView.SelectedReactionResponse = 4
            If RadioButtonReactionMz.Checked Then oStaticsUI.oGDIView.SelectedReactionResponse = 5
        End If

        If TabControlREsults.SelectedIndex = 2 Then
            'Deformations
            oStaticsUI.oGDIView.SelectedMemberResponse = -1
            oStaticsUI.oGDIView.SelectedReactionResponse = -1
            oStaticsUI.oGDIView.ShowDeformations = True
        End If

        oStaticsUI.RefreshView()
    End Sub

    ''' <summary>
    ''' The trackbar value becomes the font size of the view's text, applied on the next refresh.
    ''' </summary>
    Private Sub TrackBar_FontSize_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_FontSize.Scroll
        If Me.AllowUpdate = True Then
            oStaticsUI.oGDIView.FontSize = TrackBar_FontSize.Value
            oStaticsUI.RefreshView()
        End If
    End Sub


End Class
