' A WinForms user control that shows and edits the design parameters of one concrete member
' object: rebar material, ductility class, aggregate, cover, exposure class, support widths,
' short-term load, theta, drying and cement class. UpdateControl copies the object's values into
' the controls while AllowModelUpdate is off, so the change events raised during filling do not
' reach the model, and turns it on at the end. After that, most edit handlers write the parsed
' value back to UIObject and call UpdateModel, which refreshes the shared view through UIControl
' and reruns the analysis through DesignControl.
Imports ZenneVan
Imports JalmeTra

Public Class ConcreteMemberDesignParametersControl

    ''' <summary>
    ''' Gate for UpdateModel and most handlers; it starts False, so events raised before the first
    ''' UpdateControl never touch the model.
    ''' </summary>
    Dim _bAllowModelUpdate As Boolean = False
    Public sReportFile As String = ""
    ''' <summary>
    ''' Member being edited. UpdateModel and most handlers dereference it.
    ''' </summary>
    Public UIObject As clsUIConcreteMember
    ''' <summary>
    ''' Supplies language lines, the graphic view and rebar distribution recalculation;
    ''' UpdateLanguage and UpdateModel use it without a null check.
    ''' </summary>
    Public UIControl As StaticsUI


    Property AllowModelUpdate As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowModelUpdate = value
        End Set
    End Property

    ''' <summary>
    ''' Receives the reanalysis call and the rebar picture repaint at the end of UpdateModel, so it
    ''' must be assigned before edits are allowed.
    ''' </summary>
    Dim _oDesignControl As ConcreteMemberDesignControl
    Property DesignControl As ConcreteMemberDesignControl
        Get
            Return _oDesignControl
        End Get
        Set(ByVal value As ConcreteMemberDesignControl)
            _oDesignControl = value
        End Set
    End Property


    Sub New(ByVal oUIObject As clsUIConcreteMember)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        UIObject = oUIObject
        If UIControl IsNot Nothing Then UpdateLanguage()
    End Sub

    ''' <summary>
    ''' Leaves UIObject unset; UpdateControl returns early until the field is assigned.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub


    ''' <summary>
    ''' Texts come from numbered language lines. Rebuilding the aggregate list at the end clears its
    ''' items, so the selected aggregate shows again only after UpdateControl.
    ''' </summary>
    Sub UpdateLanguage()

        GroupBox_ReinforcementMaterial.Text = UIControl.oLanguage.GiveLine(369)
        Label_DuctilityClass.Text = UIControl.oLanguage.GiveLine(371)
        Label_agregate.Text = UIControl.oLanguage.GiveLine(372)

        GroupBox_General.Text = UIControl.oLanguage.GiveLine(375)
        Label_ConcreteCover.Text = UIControl.oLanguage.GiveLine(376)
        Label_ExposureClass.Text = UIControl.oLanguage.GiveLine(377)
        CheckBox_ShortTermLoad.Text = UIControl.oLanguage.GiveLine(380)
        Label_Theta.Text = UIControl.oLanguage.GiveLine(381)

        GroupBox_MemberSupportWidths.Text = UIControl.oLanguage.GiveLine(383)
        LabelAuto.Text = UIControl.oLanguage.GiveLine(384)

        Label_DryingTime.Text = UIControl.oLanguage.GiveLine(378)
        Label_Cement.Text = UIControl.oLanguage.GiveLine(379)
        Label_DryingConditions.Text = UIControl.oLanguage.GiveLine(387)
        Inside.Text = UIControl.oLanguage.GiveLine(388)
        Outside.Text = UIControl.oLanguage.GiveLine(389)

        UpdateComboBox_Agregate()
    End Sub

    Sub UpdateControl()


        ' Switched off before any control is filled, because setting SelectedIndex, Text or
        ' Checked below raises the same events that edits raise.
        AllowModelUpdate = False
        If UIObject Is Nothing Then
            Exit Sub
        End If
        SetRebarMaterial()
        SetDuctilityClass()
        ' The list must exist before the aggregate index is selected further down, since that
        ' index is a list position.
        UpdateComboBox_Agregate()
        SetConcreteCover()
        SetExposureClass()
        SetSupports()
        SetShortTermLoad()

        If UIObject.DryingOutside = True Then Outside.Checked = True Else Inside.Checked = True
        TextBox_DryingTime.Text = UIObject.DryingTime
        ' Cement classes map to radio buttons: CEMIIBV to S, CEMIIIA to N, CEMIIICB to R; any
        ' other value leaves all three as they were.
        If UIObject.CementClass = clsUIConcreteMember.CementClasses.CEMIIBV Then CementClassS.Checked = True
        If UIObject.CementClass = clsUIConcreteMember.CementClasses.CEMIIIA Then CementClassN.Checked = True
        If UIObject.CementClass = clsUIConcreteMember.CementClasses.CEMIIICB Then CementClassR.Checked = True
        ComboBox_Agregate.SelectedIndex = UIObject.Agregate

        AllowModelUpdate = True

    End Sub

    Private Sub SetSupports()

        TextBox_MemberSupportWidth.Text = UIObject.MemberSupportWidth
        TextBox_OtherWidths.Text = UIObject.OtherSupportWidth

        If UIObject.UseManualMemberwidth = True Then
            RadioButtonManWidth.Checked = True
        Else
            RadioButtonAutoWith.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Lists every available rebar material and selects the one whose name equals the member's
    ''' current material. If no name matches, no selection is made.
    ''' </summary>
    Private Sub SetRebarMaterial()
        Dim oMaterialNames() As String
        oMaterialNames = clsMaterial.GetAvailableMaterials(clsMaterial.MaterialTypes.Rebar)

        ComboBox_RebarMaterial.Items.Clear()
        For Each oMaterialName In oMaterialNames
            ComboBox_RebarMaterial.Items.Add(oMaterialName)
        Next

        Dim sCompareMaterial As String
        Dim oDefIndex As Integer
        sCompareMaterial = UIObject.RebarMaterial.Name
        oDefIndex = -1

        For iIndex As Integer = 0 To ComboBox_RebarMaterial.Items.Count - 1
            If ComboBox_RebarMaterial.Items(iIndex).ToString = sCompareMaterial Then
                oDefIndex = iIndex
                Exit For
            End If
        Next
        If oDefIndex > -1 Then ComboBox_RebarMaterial.SelectedIndex = oDefIndex

    End Sub

    ''' <summary>
    ''' Items come from the designer list; the stored class is selected only on an exact string
    ''' match, otherwise the selection is left unchanged.
    ''' </summary>
    Private Sub SetDuctilityClass()
        Dim sCompareMaterial As String
        Dim oDefIndex As Integer
        sCompareMaterial = UIObject.DuctilityClass
        oDefIndex = -1

        For iIndex As Integer = 0 To ComboBox_DuctilityClass.Items.Count - 1
            If ComboBox_DuctilityClass.Items(iIndex).ToString = sCompareMaterial Then
                oDefIndex = iIndex
                Exit For
            End If
        Next
        If oDefIndex > -1 Then ComboBox_DuctilityClass.SelectedIndex = oDefIndex
    End Sub

    ''' <summary>
    ''' AgregateNames holds language line numbers, so the combo shows translated names in the same
    ''' order, and a combo index equals an AgregateNames position.
    ''' </summary>
    Private Sub UpdateComboBox_Agregate()
        ComboBox_Agregate.Items.Clear()
        Dim iName As Integer
        For Each iName In clsUIConcreteMember.AgregateNames
            ComboBox_Agregate.Items.Add(UIControl.oLanguage.GiveLine(iName))
        Next
    End Sub

    Private Sub SetConcreteCover()
        TextBox_ConcreteCover.Text = UIObject.ConcreteCover.ToString
    End Sub

    Private Sub SetShortTermLoad()
        CheckBox_ShortTermLoad.Checked = UIObject.ShortTermLoad
        TextBox_Theta.Text = UIObject.Theta.ToString
    End Sub
    ''' <summary>
    ''' Enum names are added in declaration order, and the stored ExposureClass value is then used
    ''' directly as the list position.
    ''' </summary>
    Private Sub SetExposureClass()
        ComboBox_ExposureClass.Items.Clear()
        Dim sName As String
        For Each sName In System.Enum.GetNames(GetType(DesignCode.ExposureClasses))
            ComboBox_ExposureClass.Items.Add(sName)
        Next
        ComboBox_ExposureClass.SelectedIndex = UIObject.ExposureClass
    End Sub

    ''' <summary>
    ''' Builds a new material object from the selected name. This also runs during UpdateControl
    ''' filling; only UpdateModel is gated there.
    ''' </summary>
    Private Sub ComboBox_RebarMaterial_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_RebarMaterial.SelectedIndexChanged
        Dim oComboBox As ComboBox
        oComboBox = CType(sender, ComboBox)

        UIObject.RebarMaterial = New clsMaterial(clsMaterial.MaterialTypes.Rebar, oComboBox.Items.Item(oComboBox.SelectedIndex).ToString)
        oComboBox = Nothing
        UpdateModel()

    End Sub
    ''' <summary>
    ''' Runs the whole refresh chain: updates the model through UIControl, rebuilds the rebar table,
    ''' recalculates distributions, redraws the view, and then reanalyses and repaints the rebar
    ''' picture. It does nothing while AllowModelUpdate is False.
    ''' </summary>
    Private Sub UpdateModel()
        If _bAllowModelUpdate = False Then Exit Sub
        UIControl.UpdateLightMode(UIObject)
        UIObject.UpdateRebarTable()
        UIControl.CalculateBeamRebarDistributions()
        UIControl.oGDIView.RefreshItems()
        UIControl.oGDIView.Refresh()
        _oDesignControl.AnalyzeConcreteBeam(False)
        _oDesignControl.PictureBox_Rebars.Invalidate()
    End Sub

    Private Sub ComboBox_DuctilityClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DuctilityClass.SelectedIndexChanged
        Dim oComboBox As ComboBox
        oComboBox = CType(sender, ComboBox)

        UIObject.DuctilityClass = oComboBox.Items.Item(oComboBox.SelectedIndex).ToString
        oComboBox = Nothing
        UpdateModel()

    End Sub

    Private Sub ComboBox_Agregate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Agregate.SelectedIndexChanged

        ' Stores the list position itself, matching the order built in UpdateComboBox_Agregate.
        UIObject.Agregate = ComboBox_Agregate.SelectedIndex
        UpdateModel()
    End Sub

    Private Sub ComboBox_ExposureClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_ExposureClass.SelectedIndexChanged
        Dim oComboBox As ComboBox
        oComboBox = CType(sender, ComboBox)

        ' Stores the list position as the exposure class, the inverse of SetExposureClass.
        UIObject.ExposureClass = oComboBox.SelectedIndex
        oComboBox = Nothing
        UpdateModel()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler runs on Leave, not on every keystroke. Values under 1 are
    ''' replaced in the box by 1 before being stored, so "0.5" becomes a drying time of 1.
    ''' </summary>
    Private Sub TextBox_DryingTime_TextChanged(sender As Object, e As EventArgs) Handles TextBox_DryingTime.Leave
        If AllowModelUpdate = False Then Exit Sub
        If clsTextConversion.StringToDouble(TextBox_DryingTime.Text) < 1.0 Then TextBox_DryingTime.Text = 1
        UIObject.DryingTime = clsTextConversion.StringToDouble(TextBox_DryingTime.Text)
        UpdateModel()
    End Sub

    ''' <summary>
    ''' Pressing Enter applies the same clamp and update as leaving the box.
    ''' </summary>
    Private Sub OnKeyDownDryingTime(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_DryingTime.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            If AllowModelUpdate = False Then Exit Sub
            If clsTextConversion.StringToDouble(TextBox_DryingTime.Text) < 1.0 Then TextBox_DryingTime.Text = 1
            UIObject.DryingTime = clsTextConversion.StringToDouble(TextBox_DryingTime.Text)
            UpdateModel()
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ShortTermLoad.CheckedChanged
        If AllowModelUpdate = False Then Exit Sub
        Dim oCheckBox As CheckBox
        oCheckBox = CType(sender, CheckBox)

        If UIObject Is Nothing = False Then
            UIObject.ShortTermLoad = oCheckBox.Checked
            UpdateModel()
        End If

    End Sub

    ''' <summary>
    ''' Runs on every keystroke, and only values from 21.8 to 45.001 are stored. Typing "30" first
    ''' sees "3", which is ignored, then "30", which is stored. Out-of-range text stays in the box
    ''' without changing Theta.
    ''' </summary>
    Private Sub TextBox_Theta_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Theta.TextChanged

        If AllowModelUpdate = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub

        Dim dTheta As Double
        dTheta = clsTextConversion.StringToDouble(TextBox_Theta.Text)
        If dTheta >= 21.8 And dTheta <= 45.001 Then
            UIObject.Theta = dTheta
            UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' Writes straight to the member whenever the checked state changes, with no AllowModelUpdate
    ''' check and no UpdateModel call. The change reaches the analysis only on the next UpdateModel.
    ''' </summary>
    Private Sub Inside_CheckedChanged(sender As Object, e As EventArgs) Handles Inside.CheckedChanged
        UIObject.DryingOutside = False
    End Sub

    Private Sub Outside_CheckedChanged(sender As Object, e As EventArgs) Handles Outside.CheckedChanged
        UIObject.DryingOutside = True
    End Sub

    ''' <summary>
    ''' Like the drying buttons, the cement buttons write the class directly and do not refresh the
    ''' model.
    ''' </summary>
    Private Sub CementClassS_CheckedChanged(sender As Object, e As EventArgs) Handles CementClassS.CheckedChanged
        UIObject.CementClass = clsUIConcreteMember.CementClasses.CEMIIBV
    End Sub

    Private Sub CementClassN_CheckedChanged(sender As Object, e As EventArgs) Handles CementClassN.CheckedChanged
        UIObject.CementClass = clsUIConcreteMember.CementClasses.CEMIIIA
    End Sub

    Private Sub CementClassR_CheckedChanged(sender As Object, e As EventArgs) Handles CementClassR.CheckedChanged
        UIObject.CementClass = clsUIConcreteMember.CementClasses.CEMIIICB
    End Sub

    ''' <summary>
    ''' Non-positive input is rejected by putting the stored width back into the box. For example,
    ''' typing "0" over 300 restores "300". That assignment raises TextChanged again, which stores
    ''' 300 and runs UpdateModel.
    ''' </summary>
    Private Sub TextBox_MemberSupportWidth_TextChanged(sender As Object, e As EventArgs) Handles TextBox_MemberSupportWidth.TextChanged

        If UIObject Is Nothing = False AndAlso AllowModelUpdate = True Then
            If clsTextConversion.StringToDouble(sender.Text) > 0.0 Then
                UIObject.MemberSupportWidth = clsTextConversion.StringToDouble(sender.Text)
                UpdateModel()
            Else
                sender.text = UIObject.MemberSupportWidth
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same reject-and-restore rule as the member support width, applied to the other support
    ''' widths.
    ''' </summary>
    Private Sub TextBox_OtherSupportWidth_TextChanged(sender As Object, e As EventArgs) Handles TextBox_OtherWidths.TextChanged

        If UIObject Is Nothing = False AndAlso AllowModelUpdate = True Then
            If clsTextConversion.StringToDouble(sender.Text) > 0.0 Then
                UIObject.OtherSupportWidth = clsTextConversion.StringToDouble(sender.Text)
                UpdateModel()
            Else
                sender.text = UIObject.OtherSupportWidth
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both radio buttons raise CheckedChanged on a switch, so the Checked test lets only the newly
    ''' selected button write the mode.
    ''' </summary>
    Private Sub RadioButtonManWidth_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonManWidth.CheckedChanged
        If AllowModelUpdate = True AndAlso RadioButtonManWidth.Checked AndAlso Not UIObject Is Nothing Then
            UIObject.UseManualMemberwidth = True
            UpdateModel()
        End If
    End Sub

    Private Sub RadioButtonAutoWith_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonAutoWith.CheckedChanged
        If AllowModelUpdate = True AndAlso RadioButtonAutoWith.Checked AndAlso Not UIObject Is Nothing Then
            UIObject.UseManualMemberwidth = False
            UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' Runs on both Leave and TextChanged. The sign is dropped, so "-25" is stored as 25, while
    ''' zero is ignored. UIObject is not null-checked here and is covered only by the
    ''' AllowModelUpdate gate.
    ''' </summary>
    Private Sub TextBox_ConcreteCover_TextChanged(sender As Object, e As EventArgs) Handles TextBox_ConcreteCover.Leave, TextBox_ConcreteCover.TextChanged
        If AllowModelUpdate = False Then Exit Sub
        Dim dCover As Double
        dCover = Math.Abs(clsTextConversion.StringToDouble(TextBox_ConcreteCover.Text))
        If dCover > 0.0 Then
            UIObject.ConcreteCover = dCover
            UpdateModel()
        End If
    End Sub


End Class
