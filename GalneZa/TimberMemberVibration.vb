''' <summary>
''' Edits the floor vibration settings of a timber member object: glue connection, floor beam flag,
''' transverse stiffeners, beam spacing, floor width, support on two or four sides, floor material
''' and slab thickness. UpdateControl copies the object's values into the controls with
''' AllowModelUpdate off, so the change events raised while loading do not write back, and turns it
''' on at the end. Each edit handler then writes one value to the object and calls UpdateModel,
''' which refreshes UIControl and reruns AnalyzeTimberMember on DesignControl. Both must be set
''' before editing, since they are used without null checks. Spacing and slab thickness are shown as
''' 1000 times the stored value.
''' </summary>
Public Class TimberMemberVibration

    Private _oUIObject As JalmeTra.clsUITimberMember
    Public UIControl As StaticsUI
    Private _oDesignControl As TimberMemberDesignControl
    ''' <summary>
    ''' Gate for every write-back to the object and every reanalysis; False until UpdateControl has
    ''' filled the controls.
    ''' </summary>
    Private _bAllowModelUpdate As Boolean = False

    Public Property UIObject() As JalmeTra.clsUITimberMember
        Get
            Return _oUIObject
        End Get
        Set(ByVal Value As JalmeTra.clsUITimberMember)
            _oUIObject = Value

        End Set
    End Property
    Public Property DesignControl() As TimberMemberDesignControl
        Get
            Return _oDesignControl
        End Get
        Set(ByVal value As TimberMemberDesignControl)
            _oDesignControl = value
        End Set
    End Property

    Public Property AllowModelUpdate() As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowModelUpdate = value
        End Set
    End Property

    Public Sub New(ByVal oUIObject As JalmeTra.clsUITimberMember)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _oUIObject = oUIObject
        ' The flag is still False here, so this call does nothing.
        UpdateModel()
        If Not UIControl Is Nothing Then
            UpdateLanguage()
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub
    Public Sub UpdateControl()
        ' Switching the flag off first keeps the change handlers raised by the assignments below
        ' from writing back or running the analysis.
        AllowModelUpdate = False

        'STEP 1. Check if the Object and the references are set.


        If Not UIObject Is Nothing Then

            'STEP 2. Control value of Object passed on to usercontrol.
            ComboBox_Glue.SelectedIndex = _oUIObject.GlueConnection
            CheckBox_FloorBeam.Checked = _oUIObject.FloorBeam
            CheckBoxtransversalStiffeners.Checked = _oUIObject.FloorStiffeners
            ' A stored spacing of 0.6 is shown as "600".
            TextBox_S.Text = CStr(_oUIObject.DistanceBetweenBeams * 1000)
            TextBox_B.Text = CStr(_oUIObject.FloorWidth)
            TextBox_Material.Text = _oUIObject.FloorMaterial.Name

            ' The items are rebuilt from the language lines, and the index is set again afterwards
            ' because Clear drops the current selection.
            ComboBox_Glue.Items.Clear()
            ComboBox_Glue.Items.Add(UIControl.oLanguage.GiveLine(1361))
            ComboBox_Glue.Items.Add(UIControl.oLanguage.GiveLine(1362))
            ComboBox_Glue.Items.Add(UIControl.oLanguage.GiveLine(1363))
            ComboBox_Glue.SelectedIndex = _oUIObject.GlueConnection


            If _oUIObject.FloorSupportedOnFourSides = True Then
                RadioButton_Supported4Sides.Checked = True
            Else
                RadioButton_Supported2Sides.Checked = True
            End If

            ' The thickness box starts locked on every load; only a material without its own slab
            ' thickness, picked in Button_SelectMaterial_Click, unlocks it.
            TextBox_SlabThickness.Enabled = False
            Label_Thickness.Enabled = False
            ' A zero thickness is taken from the material; if the material's is also zero it stays
            ' zero.
            If _oUIObject.FloorSlabThickness = 0 Then
                _oUIObject.FloorSlabThickness = _oUIObject.FloorMaterial.SlabThickness
            End If

            TextBox_SlabThickness.Text = CStr(_oUIObject.FloorSlabThickness * 1000)


            AllowModelUpdate = True
        End If
    End Sub
#Region "Language Control"

    ''' <summary>
    ''' Reads UIControl.oLanguage, so UIControl must be set before this is called.
    ''' </summary>
    Public Sub UpdateLanguage()


        CheckBox_FloorBeam.Text = UIControl.oLanguage.GiveLine(1352)
        CheckBoxtransversalStiffeners.Text = UIControl.oLanguage.GiveLine(1364)

        GroupBox_FloorDimensions.Text = UIControl.oLanguage.GiveLine(1353)
        Label_SupportDescription.Text = UIControl.oLanguage.GiveLine(1354)
        ' Both support options share one text line and differ only by the number in front.
        RadioButton_Supported2Sides.Text = "2 " & UIControl.oLanguage.GiveLine(1355)
        RadioButton_Supported4Sides.Text = "4 " & UIControl.oLanguage.GiveLine(1355)

        GroupBox_SlabDetails.Text = UIControl.oLanguage.GiveLine(1356)
        Label_Material.Text = UIControl.oLanguage.GiveLine(1357)
        Button_SelectMaterial.Text = UIControl.oLanguage.GiveLine(1358)
        Label_Thickness.Text = UIControl.oLanguage.GiveLine(1359)
        Label_Glue.Text = UIControl.oLanguage.GiveLine(1360)

        ' Clearing the items drops the glue selection, so UpdateControl selects it again after
        ' rebuilding them.
        ComboBox_Glue.Items.Clear()
        ComboBox_Glue.Items.Add(UIControl.oLanguage.GiveLine(1361))
        ComboBox_Glue.Items.Add(UIControl.oLanguage.GiveLine(1362))
        ComboBox_Glue.Items.Add(UIControl.oLanguage.GiveLine(1363))

    End Sub
#End Region

#Region "Change any variables here"
    ''' <summary>
    ''' The floor dimensions and slab details are only editable while the floor beam option is
    ''' checked.
    ''' </summary>
    Private Sub Activate_Parameters(ByVal Allow As Boolean)
        GroupBox_FloorDimensions.Enabled = Allow
        GroupBox_SlabDetails.Enabled = Allow
    End Sub
    ''' <summary>
    ''' Unlike the other handlers this one is not gated by the flag, so loading in UpdateControl
    ''' writes the same FloorBeam value back and sets the group boxes to match; only UpdateModel is
    ''' skipped then.
    ''' </summary>
    Private Sub CheckBox_FloorBeam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_FloorBeam.CheckedChanged
        _oUIObject.FloorBeam = CheckBox_FloorBeam.Checked
        Activate_Parameters(CheckBox_FloorBeam.Checked)

        UpdateModel()
    End Sub

    ''' <summary>
    ''' Runs only while the flag is on, refreshing the UI from the object before the analysis so
    ''' both use the new values.
    ''' </summary>
    Private Sub UpdateModel()
        If _bAllowModelUpdate Then
            UIControl.UpdateLightMode(_oUIObject)
            _oDesignControl.AnalyzeTimberMember(False)
        End If

    End Sub

    ''' <summary>
    ''' Converts the shown value to the stored one; a negative entry becomes 0.01, e.g. "-5" gives
    ''' -0.005, is replaced by 0.01 and the box shows "10". Zero is accepted as is.
    ''' </summary>
    Private Sub Set_SValue()

        If _bAllowModelUpdate Then
            Dim sng As Double = ZenneVan.clsTextConversion.StringToDouble(TextBox_S.Text)
            sng /= 1000

            If sng < 0 Then
                sng = 0.01
                TextBox_S.Text = CStr(sng * 1000)
            End If
            _oUIObject.DistanceBetweenBeams = sng

            UpdateModel()

        End If
    End Sub
    ''' <summary>
    ''' Leaving the box and pressing Enter both commit, so Enter followed by leaving applies the
    ''' value and runs the analysis twice.
    ''' </summary>
    Private Sub TextBox_S_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_S.Leave
        Call Set_SValue()
    End Sub
    Private Sub OnKeyS(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_S.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then
            Call Set_SValue()
        End If
    End Sub

    ''' <summary>
    ''' Width is stored without scaling; a negative entry is replaced by 1.
    ''' </summary>
    Private Sub Set_BValue()

        If _bAllowModelUpdate Then
            Dim sng As Double = ZenneVan.clsTextConversion.StringToDouble(TextBox_B.Text)

            If sng < 0 Then
                sng = 1
                TextBox_B.Text = CStr(sng)
            End If
            _oUIObject.FloorWidth = sng
            UpdateModel()

        End If
    End Sub
    Private Sub TextBox_B_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_B.Leave
        Call Set_BValue()
    End Sub
    Private Sub OnKeyB(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_B.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then
            Call Set_BValue()
        End If
    End Sub
    ''' <summary>
    ''' Same scaling and negative rule as the spacing: "-3" becomes 0.01 stored and "10" shown.
    ''' </summary>
    Private Sub Set_ThicknessValue()
        If _bAllowModelUpdate Then
            Dim sng As Double = ZenneVan.clsTextConversion.StringToDouble(TextBox_SlabThickness.Text)
            sng /= 1000

            If sng < 0 Then
                sng = 0.01
                TextBox_SlabThickness.Text = CStr(sng * 1000)
            End If
            _oUIObject.FloorSlabThickness = sng

            UpdateModel()
        End If
    End Sub
    Private Sub TextBox_SlabThickness_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_SlabThickness.Leave

        Call Set_ThicknessValue()

    End Sub
    Private Sub OnKeyThickness(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_SlabThickness.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then
            Call Set_ThicknessValue()
        End If
    End Sub

    ''' <summary>
    ''' The material dialog is modal and only opens once the control is loaded.
    ''' </summary>
    Private Sub Button_SelectMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SelectMaterial.Click

        If _bAllowModelUpdate Then
            Dim frmMaterialDb As JalmeTra.frmMaterialDataBase

            frmMaterialDb = New JalmeTra.frmMaterialDataBase
            frmMaterialDb.oLanguage = UIControl.oLanguage
            frmMaterialDb.MaterialType = JalmeTra.clsMaterial.MaterialTypes.Timber
            frmMaterialDb.SelectedMaterial = "" 'Default material 
            frmMaterialDb.CurrentMaterial = _oUIObject.FloorMaterial
            frmMaterialDb.ShowDialog()

            ' On confirm, a new material is built from the selected name only when the dialog
            ' reports a material; otherwise the current one stays and only its name is shown
            ' again.
            If frmMaterialDb.Cancelled = False Then
                'Get Properties of the material.
                If Not frmMaterialDb.MaterialToModel Is Nothing Then
                    Dim oMaterial As JalmeTra.clsMaterial
                    oMaterial = New JalmeTra.clsMaterial(frmMaterialDb.MaterialType, frmMaterialDb.SelectedMaterial)

                    _oUIObject.FloorMaterial = oMaterial
                End If
                TextBox_Material.Text = _oUIObject.FloorMaterial.Name

                ' A material with its own slab thickness sets and locks the thickness, e.g. 0.022
                ' is shown as "22"; without one the user must type it.
                If _oUIObject.FloorMaterial.SlabThickness <> 0 Then
                    _oUIObject.FloorSlabThickness = _oUIObject.FloorMaterial.SlabThickness
                    TextBox_SlabThickness.Enabled = False
                    Label_Thickness.Enabled = False
                    TextBox_SlabThickness.Text = CStr(_oUIObject.FloorSlabThickness * 1000)

                Else
                    TextBox_SlabThickness.Enabled = True
                    Label_Thickness.Enabled = True
                End If

            End If
            ' The analysis is rerun even when the dialog was cancelled.
            frmMaterialDb.Dispose()
            UpdateModel()

        End If
    End Sub

    Private Sub ComboBox_Glue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Glue.SelectedIndexChanged

        If _bAllowModelUpdate Then
            ' The selected index is stored as the glue connection, so the order of the three items
            ' defines the stored value.
            _oUIObject.GlueConnection = ComboBox_Glue.SelectedIndex
            UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' Each support handler writes a fixed value whether its button was checked or unchecked, and
    ''' switching options raises both, so the analysis runs twice.
    ''' </summary>
    Private Sub RadioButton_Supported2Sides_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Supported2Sides.CheckedChanged
        If _bAllowModelUpdate Then
            _oUIObject.FloorSupportedOnFourSides = False
            UpdateModel()
        End If
    End Sub

    Private Sub RadioButton_Supported4Sides_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Supported4Sides.CheckedChanged
        If _bAllowModelUpdate Then
            _oUIObject.FloorSupportedOnFourSides = True
            UpdateModel()
        End If
    End Sub

    Private Sub CheckBoxtransversalStiffeners_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxtransversalStiffeners.CheckedChanged
        If _bAllowModelUpdate Then
            ' The two tests together copy the checkbox state to FloorStiffeners.
            If CheckBoxtransversalStiffeners.Checked = True Then
                _oUIObject.FloorStiffeners = True
            End If
            If CheckBoxtransversalStiffeners.Checked = False Then
                _oUIObject.FloorStiffeners = False
            End If
            UpdateModel()

        End If
    End Sub

#End Region

End Class
