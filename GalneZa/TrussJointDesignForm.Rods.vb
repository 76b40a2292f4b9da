' Edits the members of a steel truss joint on a Windows Forms user control: a chord, two diagonals
' and two verticals, each held as a clsBeam, plus the joint in oJoint. Button handlers open modal
' section or material dialogs and copy the chosen item into one member. Radio-button and text-box
' handlers write rotation, angle, gap or overlap, and weld size into those objects. Almost every
' change then calls CalculateElement. Gap and overlap share the single signed value oJoint.g,
' which DefineJointType reads to choose PictureType. Every handler checks AllowUpdate first, so
' while it is False the controls can change without touching the model.
Imports ZenneVan
Imports ZenneVan.clsTextConversion
Imports Steel
Imports JalmeTra

Partial Public Class TrussJointDesignForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Joint data edited here: g holds the gap as a positive value or the overlap as a negative
    ''' one, a holds the weld size, and JointType together with the sign of g decides the picture.
    ''' </summary>
    Public oJoint As New TrussJoint
    Public oLoadForm As New TrussJointLoads
    Public Filename As String = ""
    Public FileVersion As Double = 2015.1
    ''' <summary>
    ''' The five joint members. The handlers below set their Section, Material, RotationAngle and
    ''' end geometry, always followed by CalculateElement.
    ''' </summary>
    Public oBeamChord As New clsBeam
    Public oBeamDiagonal1 As New clsBeam
    Public oBeamDiagonal2 As New clsBeam
    Public oBeamVertical3 As New clsBeam
    Public oBeamVertical4 As New clsBeam
    Private ResultsPicture1 As New PictureBox
    Private ResultsPicture2 As New PictureBox
    Private ResultsPicture3 As New PictureBox
    Private ResultsPicture4 As New PictureBox
    Private FailImageBF As New PictureBox
    Private FailImageFF As New PictureBox
    Private FailImageCS As New PictureBox
    Private failImagePU As New PictureBox
    Private failImageSB As New PictureBox
    Private failImageWE As New PictureBox
    Private failImageGW As New PictureBox
    Private failImageGA As New PictureBox
    Private failImageFFO As New PictureBox
    Private failImageGB As New PictureBox
    Private LabelDiagonal1 As New Label
    Private LabelDiagonal2 As New Label
    Private LabelDiagonal3 As New Label
    Private LabelDiagonal4 As New Label
    Private LabelFailBF As New Label
    Private LabelFailFF As New Label
    Private LabelFailCS As New Label
    Private LabelFailPU As New Label
    Private LabelFailSB As New Label
    Private LabelFailWE As New Label
    Private LabelFailGW As New Label
    Private LabelFailGA As New Label
    Private LabelFailGB As New Label
    Private LabelFailFFO As New Label
    Private oChordLoad As New clsNodalLoad
    Private oDiagonal1Load As New clsNodalLoad
    Private oDiagonal2Load As New clsNodalLoad
    Private oVertical3Load As New clsNodalLoad
    Private oVertical4Load As New clsNodalLoad
    ''' <summary>
    ''' Starts as the N gap picture. DefineJointType replaces it only when JointType matches one of
    ''' its six cases.
    ''' </summary>
    Public PictureType As DesignModule.PictureTypes = DesignModule.PictureTypes.TrussJointNgap

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Design Rods"

    ''' <summary>
    ''' Opens the section database as a modal dialog, limited to steel tube and box groups, and
    ''' applies the choice to vertical 3 only if the dialog was not cancelled and returned a
    ''' section.
    ''' </summary>
    Private Sub ButtonVertical3SelectSection_Click(sender As System.Object, e As System.EventArgs) Handles ButtonVertical3SelectSection.Click
        Dim oSectionForm As New frmSectionDatabase
        oSectionForm.oLanguage = oLanguage
        oSectionForm.MaterialType = frmSectionDatabase.MaterialTypes.Steel
        oSectionForm.CurrentSection = oBeamVertical3.Section
        oSectionForm.SelectedGroup = ""
        oSectionForm.SelectedSection = ""
        ' These filter strings restrict the groups the dialog offers. The section type is checked
        ' again below before the section is used.
        oSectionForm.Filters.Add("ColdFormedTube")
        oSectionForm.Filters.Add("HotRolledTube")
        oSectionForm.Filters.Add("SHSColdFormed")
        oSectionForm.Filters.Add("SHSHotRolled")
        oSectionForm.Filters.Add("RHSColdFormed")
        oSectionForm.Filters.Add("RHSHotRolled")
        oSectionForm.Filters.Add("BoxWelded")
        oSectionForm.ShowDialog()
        If oSectionForm.Cancelled = False And oSectionForm.SectionToModel IsNot Nothing Then
            If oSectionForm.SectionToModel.MaterialType = frmSectionDatabase.MaterialTypes.Steel Then
                ' Only these tube and box types are applied. Any other returned section is dropped
                ' without a message, and the member keeps its previous section and text.
                If oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.ColdFormedTube _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.RHSColdFormed _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.RHSHotRolled _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.SHSColdFormed _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.SHSHotRolled _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.HotRolledTube _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.BoxWelded Then
                    oBeamVertical3.Section = oSectionForm.SectionToModel
                    TextBoxVertical3Section.Text = oSectionForm.SectionToModel.Name
                    ' CalculateElement runs only after both the beam's section and its text box
                    ' have been updated, so the two show the same section when the calculation
                    ' starts.
                    CalculateElement()
                End If
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here on
        ' every path, cancelled or not.
        oSectionForm.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as vertical 3, applied to vertical 4 and its text box. An unaccepted or cancelled
    ''' choice leaves the old section in place.
    ''' </summary>
    Private Sub ButtonVertical4SelectSection_Click(sender As System.Object, e As System.EventArgs) Handles ButtonVertical4SelectSection.Click
        Dim oSectionForm As New frmSectionDatabase
        oSectionForm.oLanguage = oLanguage
        oSectionForm.MaterialType = frmSectionDatabase.MaterialTypes.Steel
        oSectionForm.CurrentSection = oBeamVertical4.Section
        oSectionForm.SelectedGroup = ""
        oSectionForm.SelectedSection = ""
        oSectionForm.Filters.Add("ColdFormedTube")
        oSectionForm.Filters.Add("HotRolledTube")
        oSectionForm.Filters.Add("SHSColdFormed")
        oSectionForm.Filters.Add("SHSHotRolled")
        oSectionForm.Filters.Add("RHSColdFormed")
        oSectionForm.Filters.Add("RHSHotRolled")
        oSectionForm.Filters.Add("BoxWelded")
        oSectionForm.ShowDialog()
        If oSectionForm.Cancelled = False And oSectionForm.SectionToModel IsNot Nothing Then
            If oSectionForm.SectionToModel.MaterialType = frmSectionDatabase.MaterialTypes.Steel Then
                If oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.ColdFormedTube _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.RHSColdFormed _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.RHSHotRolled _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.SHSColdFormed _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.SHSHotRolled _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.HotRolledTube _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.BoxWelded Then
                    oBeamVertical4.Section = oSectionForm.SectionToModel
                    TextBoxVertical4Section.Text = oSectionForm.SectionToModel.Name
                    CalculateElement()
                End If
            End If
        End If
        oSectionForm.Dispose()
    End Sub

    ''' <summary>
    ''' For the chord, only the square, rectangular and welded box groups are offered.
    ''' </summary>
    Private Sub ButtonChordSelectSection_Click(sender As System.Object, e As System.EventArgs) Handles ButtonChordSelectSection.Click
        Dim oSectionForm As New frmSectionDatabase
        oSectionForm.oLanguage = oLanguage
        oSectionForm.MaterialType = frmSectionDatabase.MaterialTypes.Steel
        oSectionForm.CurrentSection = oBeamChord.Section
        oSectionForm.SelectedGroup = ""
        oSectionForm.SelectedSection = ""
        oSectionForm.Filters.Add("SHSColdFormed")
        oSectionForm.Filters.Add("SHSHotRolled")
        oSectionForm.Filters.Add("RHSColdFormed")
        oSectionForm.Filters.Add("RHSHotRolled")
        oSectionForm.Filters.Add("BoxWelded")
        oSectionForm.ShowDialog()
        If oSectionForm.Cancelled = False And oSectionForm.SectionToModel IsNot Nothing Then
            If oSectionForm.SectionToModel.MaterialType = frmSectionDatabase.MaterialTypes.Steel Then
                ' A section is applied only if its type is in this list. Otherwise the chord keeps
                ' its previous section and no calculation runs.
                If oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.ColdFormedTube _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.RHSColdFormed _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.RHSHotRolled _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.SHSColdFormed _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.SHSHotRolled _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.HotRolledTube _
                    Or oSectionForm.SectionToModel.SectionType = clsSection.SectionTypes.BoxWelded Then
                    oBeamChord.Section = oSectionForm.SectionToModel
                    TextBoxChordSection.Text = oSectionForm.SectionToModel.Name
                    CalculateElement()
                End If
            End If
        End If
        oSectionForm.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the steel material database modally and, unless it was cancelled and if it returned a
    ''' material, assigns that material to diagonal 1 and shows its name.
    ''' </summary>
    Private Sub ButtonDiagonal1SelectMaterial_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDiagonal1SelectMaterial.Click
        Dim oMaterialBase As New frmMaterialDataBase
        oMaterialBase.oLanguage = oLanguage
        oMaterialBase.MaterialType = clsMaterial.MaterialTypes.Steel
        oMaterialBase.SelectedMaterial = ""
        oMaterialBase.CurrentMaterial = oBeamDiagonal1.Material
        oMaterialBase.ShowDialog()
        ' Nothing changes on cancel, so the beam keeps its old material and no calculation runs.
        If oMaterialBase.Cancelled = False Then
            If oMaterialBase.MaterialToModel IsNot Nothing And oMaterialBase.MaterialType = clsMaterial.MaterialTypes.Steel Then

                oBeamDiagonal1.Material = oMaterialBase.MaterialToModel
                TextBoxDiagonal1Material.Text = oMaterialBase.MaterialToModel.Name
                CalculateElement()
            End If
        End If
        oMaterialBase.Dispose()
    End Sub

    ''' <summary>
    ''' Same material flow as diagonal 1, writing to diagonal 2 and its text box.
    ''' </summary>
    Private Sub ButtonDiagonal2SelectMaterial_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDiagonal2SelectMaterial.Click
        Dim oMaterialBase As New frmMaterialDataBase
        oMaterialBase.oLanguage = oLanguage
        oMaterialBase.MaterialType = clsMaterial.MaterialTypes.Steel
        oMaterialBase.SelectedMaterial = ""
        oMaterialBase.CurrentMaterial = oBeamDiagonal2.Material
        oMaterialBase.ShowDialog()
        If oMaterialBase.Cancelled = False Then
            If oMaterialBase.MaterialToModel IsNot Nothing And oMaterialBase.MaterialType = clsMaterial.MaterialTypes.Steel Then

                oBeamDiagonal2.Material = oMaterialBase.MaterialToModel
                TextBoxDiagonal2Material.Text = oMaterialBase.MaterialToModel.Name
                CalculateElement()
            End If
        End If
        oMaterialBase.Dispose()
    End Sub

    ''' <summary>
    ''' Same material flow, writing to vertical 3 and its text box.
    ''' </summary>
    Private Sub ButtonDVertical3SelectMaterial_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDVertical3SelectMaterial.Click
        Dim oMaterialBase As New frmMaterialDataBase
        oMaterialBase.oLanguage = oLanguage
        oMaterialBase.MaterialType = clsMaterial.MaterialTypes.Steel
        oMaterialBase.SelectedMaterial = ""
        oMaterialBase.CurrentMaterial = oBeamVertical3.Material
        oMaterialBase.ShowDialog()
        If oMaterialBase.Cancelled = False Then
            If oMaterialBase.MaterialToModel IsNot Nothing And oMaterialBase.MaterialType = clsMaterial.MaterialTypes.Steel Then

                oBeamVertical3.Material = oMaterialBase.MaterialToModel
                TextBoxVertical3Material.Text = oMaterialBase.MaterialToModel.Name
                CalculateElement()
            End If
        End If
        oMaterialBase.Dispose()
    End Sub

    ''' <summary>
    ''' Same material flow, writing to vertical 4 and its text box.
    ''' </summary>
    Private Sub ButtonVertical4SelectMaterial_Click(sender As System.Object, e As System.EventArgs) Handles ButtonVertical4SelectMaterial.Click
        Dim oMaterialBase As New frmMaterialDataBase
        oMaterialBase.oLanguage = oLanguage
        oMaterialBase.MaterialType = clsMaterial.MaterialTypes.Steel
        oMaterialBase.SelectedMaterial = ""
        oMaterialBase.CurrentMaterial = oBeamVertical4.Material
        oMaterialBase.ShowDialog()
        If oMaterialBase.Cancelled = False Then
            If oMaterialBase.MaterialToModel IsNot Nothing And oMaterialBase.MaterialType = clsMaterial.MaterialTypes.Steel Then

                oBeamVertical4.Material = oMaterialBase.MaterialToModel
                TextBoxVertical4Material.Text = oMaterialBase.MaterialToModel.Name
                CalculateElement()
            End If
        End If
        oMaterialBase.Dispose()
    End Sub

    ''' <summary>
    ''' Same material flow, writing to the chord and its text box.
    ''' </summary>
    Private Sub ButtonChordSelectMaterial_Click(sender As System.Object, e As System.EventArgs) Handles ButtonChordSelectMaterial.Click
        Dim oMaterialBase As New frmMaterialDataBase
        oMaterialBase.oLanguage = oLanguage
        oMaterialBase.MaterialType = clsMaterial.MaterialTypes.Steel
        oMaterialBase.SelectedMaterial = ""
        oMaterialBase.CurrentMaterial = oBeamChord.Material
        oMaterialBase.ShowDialog()
        If oMaterialBase.Cancelled = False Then
            If oMaterialBase.MaterialToModel IsNot Nothing And oMaterialBase.MaterialType = clsMaterial.MaterialTypes.Steel Then

                oBeamChord.Material = oMaterialBase.MaterialToModel
                TextBoxChordMaterial.Text = oMaterialBase.MaterialToModel.Name
                CalculateElement()
            End If
        End If
        oMaterialBase.Dispose()
    End Sub

#End Region

#Region "Joint Data"
    ''' <summary>
    ''' Switches to overlap mode. The gap box is disabled and the overlap text is stored in g as a
    ''' negative number.
    ''' </summary>
    Private Sub RadioButtonOverlap_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonOverlap.CheckedChanged
        If AllowUpdate = True Then
            TextBoxGap.Enabled = False
            TextBoxOverlap.Enabled = True
            ' The overlap is held to at least 1 before the sign flips. For example, text "0.4"
            ' gives 1, so g becomes -1, and "3" gives g = -3. g is therefore always at most -1 in
            ' this mode.
            oJoint.g = Math.Max(StringToDouble(TextBoxOverlap.Text), 1) * -1
            CalculateElement()
            ' The picture is chosen after the calculation, and ChangePicture is called only once
            ' DefineJointType has set PictureType.
            DefineJointType()
            oDesignModule.ChangePicture()
        End If
    End Sub
    ''' <summary>
    ''' Switches to gap mode. The gap text goes into g unchanged, with no lower limit here, so a gap
    ''' of 0 is stored as 0 and DefineJointType treats it as a gap.
    ''' </summary>
    Private Sub RadioButtonGap_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonGap.CheckedChanged
        If AllowUpdate = True Then
            TextBoxGap.Enabled = True
            TextBoxOverlap.Enabled = False
            oJoint.g = StringToDouble(TextBoxGap.Text)
            CalculateElement()
            DefineJointType()
            oDesignModule.ChangePicture()
        End If
    End Sub

    ''' <summary>
    ''' Live update of g while typing in the gap box. The picture is not chosen again here.
    ''' </summary>
    Private Sub TextBoxGap_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxGap.TextChanged
        If AllowUpdate = True Then
            ' Only the active mode may write g, so typing in the inactive box cannot overwrite a
            ' value set by the other mode.
            If RadioButtonGap.Checked = True Then
                Dim overlap As Double = StringToDouble(TextBoxGap.Text)
                oJoint.g = StringToDouble(TextBoxGap.Text)
                CalculateElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Live update of g from the overlap box, using the same lower limit of 1 and the same sign
    ''' flip as the radio-button handler.
    ''' </summary>
    Private Sub TextBoxOverlap_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxOverlap.TextChanged
        If AllowUpdate = True Then
            If RadioButtonOverlap.Checked = True Then
                Dim overlap As Double = StringToDouble(TextBoxOverlap.Text)
                ' For example, a typed "0" or an empty-looking value that converts below 1 becomes
                ' 1, so g never ends up between -1 and 0.
                If overlap < 1 Then overlap = 1
                oJoint.g = overlap * -1
                CalculateElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps JointType and the sign of g to a picture. A negative g (overlap) picks the plain K_T, K
    ''' or N picture, and g of zero or more picks the gap picture.
    ''' </summary>
    Private Sub DefineJointType()
        'define joint type and picture
        If oJoint.JointType = TrussJoint.jointTypes.K_T Then
            ' g = 0 fails the "< 0" test, so it counts as a gap.
            If oJoint.g < 0 Then
                PictureType = DesignModule.PictureTypes.TrussJointKT
            Else
                PictureType = DesignModule.PictureTypes.TrussJointKTgap
            End If
        End If
        If oJoint.JointType = TrussJoint.jointTypes.K Then
            If oJoint.g < 0 Then
                PictureType = DesignModule.PictureTypes.TrussJointK
            Else
                PictureType = DesignModule.PictureTypes.TrussJointKgap
            End If
        End If
        If oJoint.JointType = TrussJoint.jointTypes.N Then
            If oJoint.g < 0 Then
                PictureType = DesignModule.PictureTypes.TrussJointN
            Else
                PictureType = DesignModule.PictureTypes.TrussJointNgap
            End If
        End If
        ' T, Y and X joints have a single picture each, whatever the sign of g.
        If oJoint.JointType = TrussJoint.jointTypes.T Then
            PictureType = DesignModule.PictureTypes.TrussJointT
        End If
        If oJoint.JointType = TrussJoint.jointTypes.Y Then
            PictureType = DesignModule.PictureTypes.trussJointY
        End If
        If oJoint.JointType = TrussJoint.jointTypes.X Then
            PictureType = DesignModule.PictureTypes.TrussJointX
        End If
    End Sub

    ''' <summary>
    ''' This runs both when the H button gains its check and when it loses it. Checked gives a
    ''' rotation of 90 and unchecked gives 0, so the angle follows the button.
    ''' </summary>
    Private Sub RadioButtonDiagonal1H_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonDiagonal1H.CheckedChanged
        If AllowUpdate = True Then
            If RadioButtonDiagonal1H.Checked = True Then
                oBeamDiagonal1.RotationAngle = 90
            Else
                oBeamDiagonal1.RotationAngle = 0
            End If
            ' setspacebase is called before CalculateElement in every rotation and angle handler,
            ' so the calculation runs after it.
            setspacebase()
            CalculateElement()
        End If
    End Sub

    ''' <summary>
    ''' Same rotation rule for diagonal 2: 90 when H is checked, 0 otherwise.
    ''' </summary>
    Private Sub RadioButtonDiagonal2H_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonDiagonal2H.CheckedChanged
        If AllowUpdate = True Then
            If RadioButtonDiagonal2H.Checked = True Then
                oBeamDiagonal2.RotationAngle = 90
            Else
                oBeamDiagonal2.RotationAngle = 0
            End If
            setspacebase()
            CalculateElement()
        End If
    End Sub

    ''' <summary>
    ''' Same rotation rule for vertical 3.
    ''' </summary>
    Private Sub RadioButtonVertical3H_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonVertical3H.CheckedChanged
        If AllowUpdate = True Then
            If RadioButtonVertical3H.Checked = True Then
                oBeamVertical3.RotationAngle = 90
            Else
                oBeamVertical3.RotationAngle = 0
            End If
            setspacebase()
            CalculateElement()
        End If
    End Sub

    ''' <summary>
    ''' Same rotation rule for vertical 4.
    ''' </summary>
    Private Sub RadioButtonVertical4H_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonVertical4H.CheckedChanged
        If AllowUpdate = True Then
            If RadioButtonVertical4H.Checked = True Then
                oBeamVertical4.RotationAngle = 90
            Else
                oBeamVertical4.RotationAngle = 0
            End If
            setspacebase()
            CalculateElement()
        End If
    End Sub

    ''' <summary>
    ''' Same rotation rule for the chord.
    ''' </summary>
    Private Sub RadioButtonChordH_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonChordH.CheckedChanged
        If AllowUpdate = True Then
            If RadioButtonChordH.Checked = True Then
                oBeamChord.RotationAngle = 90
            Else
                oBeamChord.RotationAngle = 0
            End If
            setspacebase()
            CalculateElement()
        End If
    End Sub

    ''' <summary>
    ''' Turns the typed angle in degrees into a unit end point for diagonal 1. The angle is held to
    ''' 5..90, converted to radians, and written as (-cos, sin), so this diagonal leans toward
    ''' negative x.
    ''' </summary>
    Private Sub TextBoxDigonal1Theta_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxDigonal1Theta.TextChanged
        If AllowUpdate = True Then
            Dim theta As Double = StringToDouble(TextBoxDigonal1Theta.Text)
            If theta < 5 Then theta = 5
            If theta > 90 Then theta = 90
            ' Degrees to radians. For example, 30 gives 30/360*2*PI = 0.5236, so x = -0.866 and z
            ' = 0.5. A typed 120 is first cut to 90, giving x close to 0 and z = 1.
            theta = theta / 360 * 2 * Math.PI
            oBeamDiagonal1.EndPoint.x = -Math.Cos(theta)
            oBeamDiagonal1.EndPoint.z = Math.Sin(theta)
            ' EndNode is given the same coordinates as EndPoint so the two stay equal. Both keep
            ' length 1 because cos² + sin² = 1.
            oBeamDiagonal1.EndNode.x = -Math.Cos(theta)
            oBeamDiagonal1.EndNode.z = Math.Sin(theta)
            setspacebase()
            CalculateElement()
        End If
    End Sub

    ''' <summary>
    ''' Same conversion as diagonal 1, but x = +cos, so diagonal 2 mirrors it onto the positive x
    ''' side. For example, 45 gives x = z = 0.7071.
    ''' </summary>
    Private Sub TextBoxDigonal2Theta_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxDigonal2Theta.TextChanged
        If AllowUpdate = True Then
            Dim theta As Double = StringToDouble(TextBoxDigonal2Theta.Text)
            If theta < 5 Then theta = 5
            If theta > 90 Then theta = 90
            theta = theta / 360 * 2 * Math.PI
            oBeamDiagonal2.EndPoint.x = Math.Cos(theta)
            oBeamDiagonal2.EndPoint.z = Math.Sin(theta)
            oBeamDiagonal2.EndNode.x = Math.Cos(theta)
            oBeamDiagonal2.EndNode.z = Math.Sin(theta)
            setspacebase()
            CalculateElement()
        End If
    End Sub

    ''' <summary>
    ''' Vertical 3 uses the same 5..90 limit and the same (+cos, sin) vector as diagonal 2. For
    ''' example, 90 gives x close to 0 and z = 1, and a typed 2 is raised to 5, giving x = 0.9962
    ''' and z = 0.0872.
    ''' </summary>
    Private Sub TextBoxVertical3Theta_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxVertical3Theta.TextChanged
        If AllowUpdate = True Then
            Dim theta As Double = StringToDouble(TextBoxVertical3Theta.Text)
            If theta < 5 Then theta = 5
            If theta > 90 Then theta = 90
            theta = theta / 360 * 2 * Math.PI
            oBeamVertical3.EndPoint.x = Math.Cos(theta)
            oBeamVertical3.EndPoint.z = Math.Sin(theta)
            oBeamVertical3.EndNode.x = Math.Cos(theta)
            oBeamVertical3.EndNode.z = Math.Sin(theta)
            setspacebase()
            CalculateElement()
        End If
    End Sub

    ''' <summary>
    ''' Same conversion for vertical 4, also written on the positive x side, with EndNode kept equal
    ''' to EndPoint.
    ''' </summary>
    Private Sub TextBoxVertical4Theta_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxVertical4Theta.TextChanged
        If AllowUpdate = True Then
            Dim theta As Double = StringToDouble(TextBoxVertical4Theta.Text)
            If theta < 5 Then theta = 5
            If theta > 90 Then theta = 90
            theta = theta / 360 * 2 * Math.PI
            oBeamVertical4.EndPoint.x = Math.Cos(theta)
            oBeamVertical4.EndPoint.z = Math.Sin(theta)
            oBeamVertical4.EndNode.x = Math.Cos(theta)
            oBeamVertical4.EndNode.z = Math.Sin(theta)
            setspacebase()
            CalculateElement()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Reads the weld size into oJoint.a, kept within 0.5..100, and then calls CalculateElement.
    ''' </summary>
    Private Sub TextBoxWelda_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxWelda.TextChanged
        If AllowUpdate = True Then
            ' ricava il dato ed eventualmente corregge i valori input incongruenti
            Dim a As Double = StringToDouble(TextBoxWelda.Text)
            ' For example, "0.2" is stored as 0.5 and "150" as 100. Values already in range pass
            ' through unchanged.
            If a < 0.5 Then a = 0.5
            If a > 100 Then a = 100
            oJoint.a = a
            CalculateElement()
        End If
    End Sub
End Class
