' Windows Forms panel for editing the design parameters of a column footing held in a
' clsUIColumnFooting object: rebar material, ductility and exposure class, concrete cover, drying
' time, short-term load, and either soil properties or a directly given allowed pressure.
' UpdateControl copies the object's values into the controls with AllowModelUpdate switched off,
' then switches it on. After that, each change handler writes the edited value back into the
' object and calls UpdateModel. UpdateModel hands the object to UIControl, re-runs the analysis on
' DesignControl and repaints its rebar picture. UIObject, UIControl and DesignControl must all be
' assigned before UpdateControl raises the flag, because the handlers and UpdateModel dereference
' them without checks.
Imports ZenneVan
Imports JalmeTra
Imports GalneZa.StaticsUI
Imports BrimevioFileIO

Public Class ColumnFootingDesignParameters
    ''' <summary>
    ''' Stores the footing object this panel edits; the controls stay empty until UpdateControl is
    ''' called.
    ''' </summary>
    Public Sub New(ByVal oUIObject As clsUIColumnFooting)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _oUIObject = oUIObject
        ' Labels are localized here only if UIControl already holds a value; otherwise the caller
        ' must set UIControl and call UpdateLanguage itself.
        If UIControl IsNot Nothing Then UpdateLanguage()

    End Sub
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public sReportFile As String = ""

    ''' <summary>
    ''' The model object every handler writes into; UIObject and _oUIObject refer to the same
    ''' instance.
    ''' </summary>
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
    ''' Supplies the language table for captions and soil names, and receives the edited object in
    ''' UpdateModel.
    ''' </summary>
    Public UIControl As StaticsUI

    ''' <summary>
    ''' Replaces each caption with the line of the given id from UIControl.oLanguage; it throws if
    ''' UIControl is Nothing, so it must run after UIControl is assigned.
    ''' </summary>
    Public Sub UpdateLanguage()


        GroupBox_ReinforcementMaterial.Text = UIControl.oLanguage.GiveLine(369)
        Label_Ducktility.Text = UIControl.oLanguage.GiveLine(371)

        GroupBox_General.Text = UIControl.oLanguage.GiveLine(1055)
        Label_ConcreteCover.Text = UIControl.oLanguage.GiveLine(376)
        Label_ExposureClass.Text = UIControl.oLanguage.GiveLine(377)
        Label_DryingTime.Text = UIControl.oLanguage.GiveLine(378)
        CheckBox_ShortTermLoad.Text = UIControl.oLanguage.GiveLine(380)
        Label_Theta.Text = UIControl.oLanguage.GiveLine(381)

        GroupBox_Soil.Text = UIControl.oLanguage.GiveLine(1062)
        Label_SoilType.Text = UIControl.oLanguage.GiveLine(1062)
        Label_Weight.Text = UIControl.oLanguage.GiveLine(1070)
        Label_Cohesion.Text = UIControl.oLanguage.GiveLine(1071)
        Label_FAngle.Text = UIControl.oLanguage.GiveLine(1072)

        Label_Friction.Text = UIControl.oLanguage.GiveLine(1073)
        CheckBox_Drained.Text = UIControl.oLanguage.GiveLine(1074)
        Label_ShearStrenght.Text = UIControl.oLanguage.GiveLine(1075)
        Label_FillHeight.Text = UIControl.oLanguage.GiveLine(1076)
        Label_Load.Text = UIControl.oLanguage.GiveLine(1077)
        RadioButtonCalculatePressure.Text = UIControl.oLanguage.GiveLine(1051)
        RadioButtonAllowed.Text = UIControl.oLanguage.GiveLine(1052)
        LabelAllowedPressure.Text = UIControl.oLanguage.GiveLine(1052)
    End Sub


    ''' <summary>
    ''' Gate for all change handlers: while False, events raised by programmatic control updates are
    ''' ignored and no analysis runs.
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
    ''' Target of the analysis and redraw that UpdateModel triggers on every accepted edit.
    ''' </summary>
    Private _oDesignControl As ColumnFootingDesignControl

    Public Property DesignControl() As ColumnFootingDesignControl
        Get
            Return _oDesignControl
        End Get
        Set(ByVal value As ColumnFootingDesignControl)
            _oDesignControl = value
        End Set
    End Property

    Private Sub UpdateComboBox_Soil()
        ComboBox_Soil.Items.Clear()
        ' One entry per language line id in SoilNames, in that order, so list positions line up
        ' with the Soils enum.
        For Each i As Integer In clsUIColumnFooting.SoilNames
            ComboBox_Soil.Items.Add(UIControl.oLanguage.GiveLine(i))
        Next
        ' The enum value is used directly as a list index. This works only because the order of
        ' SoilNames matches the order of the Soils enum; ComboBox_Soil_SelectedIndexChanged casts
        ' the index back the same way.
        ComboBox_Soil.SelectedIndex = _oUIObject.Soil
    End Sub
    ''' <summary>
    ''' Classifies a line of a key=value text: lines starting with "#" and lines whose key is
    ''' "parameters" or "descriptions" (any case, trimmed) give False. Other key=value lines give
    ''' True; for example "C30 = ..." gives True. A line without "=" reaches End Function and
    ''' returns the Boolean default, False.
    ''' </summary>
    Private Function IsMaterialLine(ByVal szLine As String) As Boolean
        If szLine.StartsWith("#") Then Return False

        Dim oParts() As String = szLine.Split("=")
        If oParts.GetUpperBound(0) > 0 Then
            Select Case oParts(0).Trim.ToLower
                Case "parameters"
                    Return False
                Case "descriptions"
                    Return False
                Case Else
                    Return True
            End Select
        End If
    End Function
    ''' <summary>
    ''' Clears the flag first, because every assignment below raises TextChanged, CheckedChanged or
    ''' SelectedIndexChanged events that would otherwise write half-loaded values back and start
    ''' analyses. If _oUIObject is Nothing, the flag stays False and every handler ignores input.
    ''' </summary>
    Public Sub UpdateControl()
        AllowModelUpdate = False
        If _oUIObject Is Nothing = False Then
            SetRebarMaterial()
            UpdateComboBox_Soil()
            SetConcreteCover()
            SetExposureClass()
            SetDuctilityClass()
            SetShortTermLoad()
            SetSoilParameters()
            TextBox_DryingTime.Text = UIObject.DryingTime

            ' Shows exactly one of the two pressure panels, matching the stored mode.
            If UIObject.UseAllowedPressure = False Then
                RadioButtonCalculatePressure.Checked = True
                PanelSoilParameters.Visible = True
                PanelAllowedPressure.Visible = False
            Else
                RadioButtonAllowed.Checked = True
                PanelSoilParameters.Visible = False
                PanelAllowedPressure.Visible = True
            End If
            ' The object holds the allowed pressure scaled down by 1000 relative to the text box.
            ' For example, a stored 0.25 is shown as 250; TextBoxAllowedPressure_TextChanged
            ' divides by 1000 again.
            TextBoxAllowedPressure.Text = UIObject.AllowedPressure * 1000

            ' Raised only after every control holds the object's values, so user edits made from
            ' now on reach the model.
            AllowModelUpdate = True
        End If
    End Sub
    ''' <summary>
    ''' Selects the existing combo entry whose text equals the stored ductility class. If no entry
    ''' matches, the current selection is left as it is.
    ''' </summary>
    Private Sub SetDuctilityClass()
        Dim sDuctilityClass As String = UIObject.DuctilityClass
        Dim iIndex As Integer = -1
        For i = 0 To ComboBox_DuctilityClass.Items.Count - 1
            If ComboBox_DuctilityClass.Items.Item(i).ToString = sDuctilityClass Then
                iIndex = i
                Exit For
            End If
        Next
        If iIndex > -1 Then
            ComboBox_DuctilityClass.SelectedIndex = iIndex
        End If

    End Sub
    ''' <summary>
    ''' Refills the combo from the available reinforcing materials and then selects the entry whose
    ''' name exactly equals the object's current rebar material. If no entry matches, nothing is
    ''' selected after the Clear.
    ''' </summary>
    Private Sub SetRebarMaterial()
        'Update combo with available materials
        ComboBox_RebarMaterial.Items.Clear()
        For Each szMaterialName In clsMaterial.GetAvailableMaterials(clsMaterial.MaterialTypes.Reinforcing)
            ComboBox_RebarMaterial.Items.Add(szMaterialName)
        Next

        'set current value
        Dim szCurrentValue As String = _oUIObject.RebarMaterial.Name

        Dim iIndex As String = -1
        For i = 0 To ComboBox_RebarMaterial.Items.Count - 1
            If CStr(ComboBox_RebarMaterial.Items.Item(i)) = szCurrentValue Then
                iIndex = i
                Exit For
            End If
        Next

        If iIndex > -1 Then
            ComboBox_RebarMaterial.SelectedIndex = iIndex
        End If
    End Sub

    ''' <summary>
    ''' Shows the object's values in the text boxes through implicit conversion to String.
    ''' </summary>
    Private Sub SetConcreteCover()
        TextBox_ConcreteCover.Text = _oUIObject.ConcreteCover
    End Sub
    Private Sub SetShortTermLoad()
        CheckBox_ShortTermLoad.Checked = _oUIObject.ShortTermLoad
        TextBox_Theta.Text = _oUIObject.Theta
    End Sub
    Private Sub SetSoilParameters()
        TextBox_Density.Text = _oUIObject.EarthDensity
        TextBox_FillHeight.Text = _oUIObject.FillHeight
        TextBox_GroundLoading.Text = _oUIObject.GroundLoading
        TextBox_Angle.Text = _oUIObject.FrictionAngle
        TextBox_Cohesion.Text = _oUIObject.Cohesion
        TextBox_Cu.Text = _oUIObject.Cu
        TextBox_Friction.Text = _oUIObject.Friction
        CheckBox_Drained.Checked = _oUIObject.Drained
    End Sub
    ''' <summary>
    ''' Lists the ExposureClasses enum names in declaration order. Selecting by CInt of the stored
    ''' value assumes the enum values run 0, 1, 2, … in that same order; the change handler relies
    ''' on the same mapping when it casts SelectedIndex back.
    ''' </summary>
    Private Sub SetExposureClass()
        ComboBox_ExposureClass.Items.Clear()
        For Each szEnumItem In System.Enum.GetNames(GetType(DesignCode.ExposureClasses))
            ComboBox_ExposureClass.Items.Add(szEnumItem)
        Next
        ComboBox_ExposureClass.SelectedIndex = CInt(UIObject.ExposureClass)
    End Sub

    ''' <summary>
    ''' Rebuilds the rebar material from the chosen name, so the object receives a new clsMaterial
    ''' rather than a renamed one.
    ''' </summary>
    Private Sub ComboBox_RebarMaterial_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_RebarMaterial.SelectedIndexChanged
        If AllowModelUpdate Then
            With CType(sender, ComboBox)
                _oUIObject.RebarMaterial = New clsMaterial(clsMaterial.MaterialTypes.Reinforcing, .Items.Item(sender.SelectedIndex).ToString)
            End With
            UpdateModel()
        End If
    End Sub
    ''' <summary>
    ''' Checks the flag again, so callers that skip the check (such as
    ''' RadioButtonAllowed_CheckedChanged) still cannot start an analysis while controls are being
    ''' loaded. The object goes to UIControl first, the footing is re-analyzed next, and finally the
    ''' rebar picture is invalidated so it repaints with the new result.
    ''' </summary>
    Private Sub UpdateModel()
        If _bAllowModelUpdate Then
            UIControl.UpdateLightMode(_oUIObject)
            _oDesignControl.AnalyzeColumnFooting(False)
            _oDesignControl.PictureBox_Rebars.Invalidate()
        End If
    End Sub
    Private Sub ComboBox_DuctilityClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AllowModelUpdate Then
            With CType(sender, ComboBox)
                _oUIObject.DuctilityClass = .Items.Item(sender.SelectedIndex)
            End With
            UpdateModel()
        End If
    End Sub
    ''' <summary>
    ''' Converts the list index back into the enum value, using the mapping that SetExposureClass
    ''' set up.
    ''' </summary>
    Private Sub ComboBox_ExposureClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_ExposureClass.SelectedIndexChanged
        If AllowModelUpdate Then
            With CType(sender, ComboBox)
                _oUIObject.ExposureClass = CType(sender.SelectedIndex, DesignCode.ExposureClasses)
            End With
            UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the box rather than on each keystroke. Only a parsed value above zero
    ''' is stored. The rebar table is refreshed before UpdateModel so that the analysis sees the new
    ''' cover.
    ''' </summary>
    Private Sub TextBox_ConcreteCover_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ConcreteCover.Leave
        If AllowModelUpdate Then
            If clsTextConversion.StringToDouble(TextBox_ConcreteCover.Text) > 0 Then
                _oUIObject.ConcreteCover = Math.Abs(clsTextConversion.StringToDouble(TextBox_ConcreteCover.Text))
                UIObject.UpdateRebarTable()
                UpdateModel()
            Else
                Dim omessage = New JalmeTra.MessageForm
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the same update as the Leave handler when Enter is pressed, so the cover can be
    ''' confirmed without leaving the box.
    ''' </summary>
    Private Sub OnKeyConcreteCover(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_ConcreteCover.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 13 Then
            If AllowModelUpdate Then
                If clsTextConversion.StringToDouble(TextBox_ConcreteCover.Text) > 0 Then
                    _oUIObject.ConcreteCover = Math.Abs(clsTextConversion.StringToDouble(TextBox_ConcreteCover.Text))
                    UIObject.UpdateRebarTable()
                    UpdateModel()
                Else
                    Dim omessage = New JalmeTra.MessageForm
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and stores the absolute parsed value; for example, typing "-2"
    ''' stores 2.
    ''' </summary>
    Private Sub TextBox_FillHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_FillHeight.TextChanged
        If AllowModelUpdate Then
            _oUIObject.FillHeight = Math.Abs(clsTextConversion.StringToDouble(TextBox_FillHeight.Text))
            UpdateModel()
        End If
    End Sub
    ''' <summary>
    ''' The Enter-key path stores the parsed value directly, without Math.Abs.
    ''' </summary>
    Private Sub OnKeyFillHeight(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_FillHeight.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 13 Then
            If AllowModelUpdate Then
                _oUIObject.FillHeight = clsTextConversion.StringToDouble(TextBox_FillHeight.Text)
                UpdateModel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like fill height: TextChanged stores the absolute value on each keystroke, and the Enter
    ''' path stores the parsed value directly.
    ''' </summary>
    Private Sub TextBox_Density_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Density.TextChanged
        If AllowModelUpdate Then
            _oUIObject.EarthDensity = Math.Abs(clsTextConversion.StringToDouble(TextBox_Density.Text))
            UpdateModel()
        End If
    End Sub
    Private Sub OnKeyDensity(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_Density.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 13 Then
            If AllowModelUpdate Then
                _oUIObject.EarthDensity = clsTextConversion.StringToDouble(TextBox_Density.Text)
                UpdateModel()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Like fill height: TextChanged stores the absolute value on each keystroke, and the Enter
    ''' path stores the parsed value directly.
    ''' </summary>
    Private Sub TextBox_GroundLoading_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_GroundLoading.TextChanged
        If AllowModelUpdate Then
            _oUIObject.GroundLoading = Math.Abs(clsTextConversion.StringToDouble(TextBox_GroundLoading.Text))
            UpdateModel()
        End If
    End Sub
    Private Sub OnKeyGroundLoading(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_GroundLoading.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 13 Then
            If AllowModelUpdate Then
                _oUIObject.GroundLoading = clsTextConversion.StringToDouble(TextBox_GroundLoading.Text)
                UpdateModel()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Picking a soil loads its default parameters from Soils.txt into both the text boxes and the
    ''' object. The flag is lowered while this happens so that each text box change does not start
    ''' its own analysis; a single UpdateModel runs at the end instead.
    ''' </summary>
    Private Sub ComboBox_Soil_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Soil.SelectedIndexChanged
        If AllowModelUpdate Then
            AllowModelUpdate = False

            ' The list index is cast straight back to Soils, relying on the order set up in
            ' UpdateComboBox_Soil.
            _oUIObject.Soil = DirectCast(ComboBox_Soil.SelectedIndex, clsUIColumnFooting.Soils)
            Dim szSoilName As String
            If _oUIObject.Soil = clsUIColumnFooting.Soils.GravelCoarse Then
                szSoilName = "Gravel coarse"
            ElseIf _oUIObject.Soil = clsUIColumnFooting.Soils.GravelFine Then
                szSoilName = "Gravel fine"
            ElseIf _oUIObject.Soil = clsUIColumnFooting.Soils.SandCoarse Then
                szSoilName = "Sand Coarse"
            ElseIf _oUIObject.Soil = clsUIColumnFooting.Soils.SandFine Then
                szSoilName = "Sand fine"
            ElseIf _oUIObject.Soil = clsUIColumnFooting.Soils.Silt Then
                szSoilName = "Silt"
            ElseIf _oUIObject.Soil = clsUIColumnFooting.Soils.Clay Then
                szSoilName = "Clay"
            End If
            ' Soils.txt in the resources folder is read as an ini file. In section "Soils", each
            ' soil name is a key whose value is a comma-separated list of numbers, and the key
            ' "Parameters" names what each position means.
            Dim szResources As String = clsPaths.GetResourcesPath
            If System.IO.File.Exists(szResources & "Soils.txt") Then
                Dim oIniFile As New IniFile(szResources & "Soils.txt")
                ' A missing key returns the default "", in which case no values are applied but
                ' the model is still updated below.
                Dim szSoil As String = oIniFile.GetString("Soils", szSoilName, "")
                If szSoil <> "" Then
                    Dim sValues() As String = szSoil.Split(",")
                    Dim szParameters As String = oIniFile.GetString("Soils", "Parameters", "")
                    If szParameters <> "" Then
                        Dim sParameters() As String = szParameters.Split(",")
                        ' Values are matched to parameter names by position only, so both lists
                        ' must have the same number of entries.
                        If sParameters.GetUpperBound(0) <> sValues.GetUpperBound(0) Then Exit Sub
                        For i As Integer = 0 To sParameters.GetUpperBound(0)
                            Dim sParameter As String = sParameters(i).ToLower.Trim
                            ' Parsed with the invariant culture, so the file always uses "." as
                            ' the decimal separator whatever the user's locale. For example, with
                            ' Parameters=rho,cu and a soil entry of 18.5,40, the density becomes
                            ' 18.5 and Cu becomes 40. Names not listed below are skipped.
                            Dim dValue As Double = Convert.ToDouble(sValues(i).Trim, System.Globalization.CultureInfo.InvariantCulture)
                            Select Case sParameter
                                Case "rho"
                                    ' The number is shown in the text box first and then read back
                                    ' through StringToDouble, so the object holds the same value
                                    ' the box displays.
                                    TextBox_Density.Text = dValue
                                    _oUIObject.EarthDensity = clsTextConversion.StringToDouble(TextBox_Density.Text)
                                Case "friction"
                                    TextBox_Friction.Text = dValue
                                    _oUIObject.Friction = clsTextConversion.StringToDouble(TextBox_Friction.Text)
                                Case "cohesion"
                                    TextBox_Cohesion.Text = dValue
                                    _oUIObject.Cohesion = clsTextConversion.StringToDouble(TextBox_Cohesion.Text)
                                Case "angle"
                                    TextBox_Angle.Text = dValue
                                    _oUIObject.FrictionAngle = clsTextConversion.StringToDouble(TextBox_Angle.Text)
                                Case "cu"
                                    TextBox_Cu.Text = dValue
                                    _oUIObject.Cu = clsTextConversion.StringToDouble(TextBox_Cu.Text)
                            End Select
                        Next
                    End If

                End If
                ' Raised again before UpdateModel, because UpdateModel does nothing while the flag
                ' is False.
                AllowModelUpdate = True
                UpdateModel()
            Else
                ' Without Soils.txt, the new Soil value is kept on the object, but no parameters
                ' are loaded and no analysis runs.
                AllowModelUpdate = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike density and fill height, these soil values are stored with their sign, without
    ''' Math.Abs.
    ''' </summary>
    Private Sub TextBox_Friction_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Friction.TextChanged
        If AllowModelUpdate Then
            _oUIObject.Friction = clsTextConversion.StringToDouble(TextBox_Friction.Text)
            UpdateModel()
        End If
    End Sub
    Private Sub TextBox_Cohesion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Cohesion.TextChanged
        If AllowModelUpdate Then
            _oUIObject.Cohesion = clsTextConversion.StringToDouble(TextBox_Cohesion.Text)
            UpdateModel()
        End If
    End Sub
    Private Sub TextBox_Angle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Angle.TextChanged
        If AllowModelUpdate Then
            _oUIObject.FrictionAngle = clsTextConversion.StringToDouble(TextBox_Angle.Text)
            UpdateModel()
        End If
    End Sub
    Private Sub TextBox_Cu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Cu.TextChanged
        If AllowModelUpdate Then
            _oUIObject.Cu = clsTextConversion.StringToDouble(TextBox_Cu.Text)
            UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' Copies the drained state into the object and re-runs the analysis.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Drained.CheckedChanged
        If AllowModelUpdate Then
            _oUIObject.Drained = CheckBox_Drained.Checked
            UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' Because the two radio buttons are exclusive, switching either one raises this event. The
    ''' branch is chosen by the state of RadioButtonAllowed, then the panels and UseAllowedPressure
    ''' are set to match.
    ''' </summary>
    Private Sub RadioButtonCalculatePressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCalculatePressure.CheckedChanged
        If AllowModelUpdate Then

            If RadioButtonAllowed.Checked = False Then
                RadioButtonCalculatePressure.Checked = True
                PanelSoilParameters.Visible = True
                PanelAllowedPressure.Visible = False
                UIObject.UseAllowedPressure = False
            Else
                RadioButtonAllowed.Checked = True
                PanelSoilParameters.Visible = False
                PanelAllowedPressure.Visible = True
                UIObject.UseAllowedPressure = True
            End If
            UpdateModel()

        End If
    End Sub
    ''' <summary>
    ''' Does not check AllowModelUpdate. When RadioButtonAllowed becomes checked, the visible panel
    ''' follows the stored UseAllowedPressure, and UpdateModel is still suppressed by its own flag
    ''' check during loading.
    ''' </summary>
    Private Sub RadioButtonAllowed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAllowed.CheckedChanged

        If RadioButtonAllowed.Checked = True Then

            If UIObject.UseAllowedPressure = False Then
                RadioButtonCalculatePressure.Checked = True
                PanelSoilParameters.Visible = True
                PanelAllowedPressure.Visible = False
                UIObject.UseAllowedPressure = False
            Else
                RadioButtonAllowed.Checked = True
                PanelSoilParameters.Visible = False
                PanelAllowedPressure.Visible = True
                UIObject.UseAllowedPressure = True
            End If
            UpdateModel()

        End If
    End Sub

    ''' <summary>
    ''' Only a parsed value above zero is accepted, and it is stored divided by 1000; for example,
    ''' typing 150 stores 0.15, the inverse of the scaling in UpdateControl.
    ''' </summary>
    Private Sub TextBoxAllowedPressure_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAllowedPressure.TextChanged

        If AllowModelUpdate Then
            If clsTextConversion.StringToDouble(TextBoxAllowedPressure.Text) > 0 Then
                UIObject.AllowedPressure = Math.Abs(clsTextConversion.StringToDouble(TextBoxAllowedPressure.Text) / 1000)
                UpdateModel()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the selected entry's text as the ductility class; SetDuctilityClass later finds it
    ''' again by comparing text.
    ''' </summary>
    Private Sub ComboBox_Ducktility_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_DuctilityClass.SelectedIndexChanged
        If AllowModelUpdate Then
            UIObject.DuctilityClass = ComboBox_DuctilityClass.SelectedItem.ToString
            UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' Runs on Leave. Any parsed value below 1 is replaced by 1 in the box before storing; for
    ''' example, 0.5 becomes 1. The object therefore never receives a drying time below 1 from this
    ''' handler.
    ''' </summary>
    Private Sub TextBox_DryingTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_DryingTime.Leave
        If AllowModelUpdate Then
            If clsTextConversion.StringToDouble(TextBox_DryingTime.Text) < 1 Then
                TextBox_DryingTime.Text = 1
            End If
            UIObject.DryingTime = clsTextConversion.StringToDouble(TextBox_DryingTime.Text)
            UpdateModel()
        End If
    End Sub
    ''' <summary>
    ''' Applies the same clamp to at least 1 and the same update when Enter is pressed in the drying
    ''' time box.
    ''' </summary>
    Private Sub OnKeyDownDryingTime(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_DryingTime.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 13 Then
            If AllowModelUpdate Then
                If clsTextConversion.StringToDouble(TextBox_DryingTime.Text) < 1 Then
                    TextBox_DryingTime.Text = 1
                End If
                UIObject.DryingTime = clsTextConversion.StringToDouble(TextBox_DryingTime.Text)
                UpdateModel()
            End If
        End If
    End Sub

End Class
