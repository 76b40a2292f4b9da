' Collects the settings for a new steel, timber or concrete member, then hands the drawing over to
' the 3D view. The settings are the member's kind, name, rotation angle, section and material. On
' Load and on every member-type change, the form refills the name, the default section (read from
' a per-type text file), the default material and the section icon. The AllowUpdate flag keeps the
' combo-box handler from running while the form changes the selection itself. The section and
' material buttons open dialog forms held in fields and reuse them on each click. The Draw button
' sets up two point-snap requests whose completion and cancel callbacks go to UIControl.
Imports System.Resources

Imports BrimevioFileIO
Imports ZenneVan
Imports JalmeTra
Imports PririTix


Public Class frmAddMember

    ''' <summary>
    ''' Line numbers passed to oLanguage.GiveLine for the combo-box items; their order must match
    ''' MemberTypes, because the selected index and the enum are cast into each other.
    ''' </summary>
    Public MemberTypeNames() As Integer = {573, 574, 575}


    Dim oPickerControl As New frmSectionDatabase
    ''' <summary>
    ''' Section database dialog, reused on every click so its state carries over between picks; its
    ''' language is kept in step by UpdateLanguage.
    ''' </summary>
    Dim oForm As New frmSectionDatabase
    ''' <summary>
    ''' Material database dialog, reused the same way as oForm.
    ''' </summary>
    Dim oFormMaterial As New frmMaterialDataBase
    Dim _eMemberType As MemberTypes

    ''' <summary>
    ''' Rotation angle in degrees, written by Button_Draw_Click and kept in the range 0 up to (but
    ''' not including) 360.
    ''' </summary>
    Dim _dGamma As Double = 0.0
    ''' <summary>
    ''' While False, ComboBox_MemberType_SelectedIndexChanged does nothing, so code that rebuilds or
    ''' reselects the combo box does not reset the member defaults.
    ''' </summary>
    Dim _bAllowUpdate As Boolean = True
    Dim _oSelectedSection As clsSection = Nothing
    Dim _oSelectedMaterial As clsMaterial = Nothing
    Dim _szMemberName As String = ""
    Dim _oUIControl As StaticsUI = Nothing

    ''' <summary>
    ''' Values 0, 1 and 2 are used directly as the combo-box index.
    ''' </summary>
    Enum MemberTypes
        Steel
        Timber
        Concrete
    End Enum

    ''' <summary>
    ''' Read by Load to pick the defaults and icon; changed by the combo-box handler when the user
    ''' picks another type.
    ''' </summary>
    Public Property MemberType As MemberTypes
        Get
            Return _eMemberType
        End Get
        Set(ByVal value As MemberTypes)
            _eMemberType = value
        End Set
    End Property

    Public Property Gamma As Double
        Get
            Return _dGamma
        End Get
        Set(ByVal value As Double)
            _dGamma = value
        End Set
    End Property


    Public Property AllowUpdate As Boolean
        Get
            Return _bAllowUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowUpdate = value
        End Set
    End Property

    ''' <summary>
    ''' Replaced by the default section of the new type whenever the member type changes, discarding
    ''' an earlier pick.
    ''' </summary>
    Public Property SelectedSection() As clsSection
        Get
            Return _oSelectedSection
        End Get
        Set(ByVal value As clsSection)
            _oSelectedSection = value
        End Set
    End Property

    Public Property SelectedMaterial() As clsMaterial
        Get
            Return _oSelectedMaterial
        End Get
        Set(ByVal value As clsMaterial)
            _oSelectedMaterial = value
        End Set
    End Property

    Public Property MemberName() As String
        Get
            Return _szMemberName
        End Get
        Set(ByVal value As String)
            _szMemberName = value
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before the form loads, since Load, UpdateLanguage and the button handlers
    ''' all dereference it.
    ''' </summary>
    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property


    Private Sub frmAddMember_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver

    End Sub

    ''' <summary>
    ''' A user close is turned into Hide, so the same instance with its fields and dialog forms can
    ''' be shown again; other close reasons let the form close normally.
    ''' </summary>
    Private Sub frmAddMember_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' UIControl must be set before this runs; UpdateLanguage fills the combo box while updates are
    ''' off, then turns AllowUpdate back on itself.
    ''' </summary>
    Private Sub frmAddMember_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '... Temporarily disable textbox update event
        AllowUpdate = False

        '... Set languages
        oForm.oLanguage = UIControl.oLanguage
        oFormMaterial.oLanguage = UIControl.oLanguage
        UpdateLanguage()

        '... Populate ComboBox_MemberType
        ComboBox_MemberType.SelectedIndex = CInt(MemberType)

        '... Initialize textbox containing member name
        Dim msMemberData As Object = New clsUISteelMember
        Select Case MemberType
            Case MemberTypes.Steel
                msMemberData = New clsUISteelMember
            Case MemberTypes.Timber
                msMemberData = New clsUITimberMember
            Case MemberTypes.Concrete
                msMemberData = New clsUIConcreteMember
        End Select
        TextBox_Name.Text = UIControl.GetNextName(msMemberData)

        '... Initialize default section textbox
        '... Get default sections and materials from file
        Dim folderPath As String = clsPaths.GetResourcesPath()
        Dim oSectionsFile As IniFile = Nothing
        Select Case MemberType
            Case MemberTypes.Steel
                oSectionsFile = New IniFile(folderPath & "SteelSections.txt")
            Case MemberTypes.Timber
                oSectionsFile = New IniFile(folderPath & "TimberSections.txt")
            Case MemberTypes.Concrete
                oSectionsFile = New IniFile(folderPath & "ConcreteSections.txt")
        End Select

        ' Group and name come from the "Default section" block of the chosen file; a missing key
        ' gives an empty string.
        Dim szProfileGroup As String = oSectionsFile.GetString("Default section", "Group", "")
        Dim szProfileName As String = oSectionsFile.GetString("Default section", "Name", "")

        Dim msSection As clsSection = Nothing
        Select Case MemberType
            Case MemberTypes.Steel
                msSection = New clsSection(CType(frmSectionDatabase.MaterialTypes.Steel, frmSectionDatabase.MaterialTypes), szProfileGroup, szProfileName, "")
            Case MemberTypes.Timber
                msSection = New clsSection(CType(frmSectionDatabase.MaterialTypes.Timber, frmSectionDatabase.MaterialTypes), szProfileGroup, szProfileName, "")
            Case MemberTypes.Concrete
                msSection = New clsSection(CType(frmSectionDatabase.MaterialTypes.Concrete, frmSectionDatabase.MaterialTypes), szProfileGroup, szProfileName, "")
        End Select
        SelectedSection = msSection
        TextBox_Section.Text = msSection.Name

        '... Initialize default material textbox
        Dim msMaterial As New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")

        Select Case MemberType
            Case MemberTypes.Steel
                msMaterial = New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")
            Case MemberTypes.Timber
                msMaterial = New clsMaterial(clsMaterial.MaterialTypes.Timber, "C24")
            Case MemberTypes.Concrete
                msMaterial = New clsMaterial(clsMaterial.MaterialTypes.Concrete, "C25/30")
        End Select
        TextBox_Material.Text = msMaterial.Name
        SelectedMaterial = msMaterial

        '... Set default section icon
        Select Case MemberType
            Case MemberTypes.Steel
                ' The icon is looked up by key in ImageList_SectionImages, so these keys must
                ' match the image list entries.
                PictureBox_Section.Image = ImageList_SectionImages.Images("SteelSection.png")
            Case MemberTypes.Timber
                PictureBox_Section.Image = ImageList_SectionImages.Images("TimberSection.png")
            Case MemberTypes.Concrete
                PictureBox_Section.Image = ImageList_SectionImages.Images("ConcreteSection.png")
        End Select

        '... Enable textbox update events
        AllowUpdate = True
    End Sub

    Delegate Sub UpdateLanguageDelegate()

    ''' <summary>
    ''' Refreshes every caption and both dialog forms from UIControl.oLanguage. It is public so the
    ''' language can be switched while the form is open.
    ''' </summary>
    Public Sub UpdateLanguage()

        AllowUpdate = False

        ' When called off the UI thread, the method re-runs itself through Invoke on the form's
        ' thread and returns; the re-run does the work and resets AllowUpdate.
        If InvokeRequired Then
            Dim d As New UpdateLanguageDelegate(AddressOf UpdateLanguage)
            Invoke(d)
            Return
        End If

        '... Update languages in database forms
        Me.oForm.UpdateLanguage()
        oFormMaterial.UpdateLanguage()

        '... Update language in form itself
        Text = UIControl.oLanguage.GiveLine(490)
        GroupBox_MemberData.Text = UIControl.oLanguage.GiveLine(491)
        Label_Type.Text = UIControl.oLanguage.GiveLine(492)
        Label_Name.Text = UIControl.oLanguage.GiveLine(493)
        Label_Angle.Text = UIControl.oLanguage.GiveLine(494)
        GroupBox_ProfileSection.Text = UIControl.oLanguage.GiveLine(495)
        Label_Section.Text = UIControl.oLanguage.GiveLine(496)
        Button_SelectProfile.Text = UIControl.oLanguage.GiveLine(497)
        ' Both select buttons share the same text line.
        Button_SelectMaterial.Text = UIControl.oLanguage.GiveLine(497)
        GroupBox_Material.Text = UIControl.oLanguage.GiveLine(498)
        Label_Material.Text = UIControl.oLanguage.GiveLine(499)
        GroupBox_StartAndEndPoint.Text = UIControl.oLanguage.GiveLine(500)
        TextBox_Description.Text = UIControl.oLanguage.GiveLine(501)
        Button_Draw.Text = UIControl.oLanguage.GiveLine(502)
        UpdateComboBox_MemberType()

        ' Always ends with updates enabled, even if the caller had turned them off beforehand.
        AllowUpdate = True

    End Sub


    ''' <summary>
    ''' Clearing the items drops the selection, so the index is restored from MemberType afterwards.
    ''' This runs inside UpdateLanguage with AllowUpdate False, so the restore does not reset any
    ''' defaults.
    ''' </summary>
    Private Sub UpdateComboBox_MemberType()

        '... Clear and repopulate ComboBox_MemberType
        ComboBox_MemberType.Items.Clear()
        For Each i As Integer In MemberTypeNames
            ComboBox_MemberType.Items.Add(UIControl.oLanguage.GiveLine(i))
        Next

        ComboBox_MemberType.SelectedIndex = CInt(MemberType)

    End Sub


    ''' <summary>
    ''' When the user picks a new kind, the handler regenerates the name and resets material,
    ''' section and icon to that kind's defaults. Sections and materials chosen earlier in the
    ''' dialogs are lost.
    ''' </summary>
    Private Sub ComboBox_MemberType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_MemberType.SelectedIndexChanged

        If AllowUpdate Then

            MemberType = CType(ComboBox_MemberType.SelectedIndex, MemberTypes)

            '... Initialize textbox containing member name
            Dim msMemberData As Object
            ' Any index other than Steel or Timber falls through to a concrete member for naming.
            If MemberType = MemberTypes.Steel Then
                msMemberData = New clsUISteelMember
            ElseIf MemberType = MemberTypes.Timber Then
                msMemberData = New clsUITimberMember
            Else
                msMemberData = New clsUIConcreteMember
            End If
            TextBox_Name.Text = UIControl.GetNextName(msMemberData)

            AllowUpdate = True

            '... Get default sections and materials from file
            Dim folderPath As String = clsPaths.GetResourcesPath()


            Dim oSectionsFile As IniFile = Nothing
            If MemberType = MemberTypes.Steel Then
                oSectionsFile = New IniFile(folderPath & "SteelSections.txt")
            End If
            If MemberType = MemberTypes.Timber Then
                oSectionsFile = New IniFile(folderPath & "TimberSections.txt")
            End If
            If MemberType = MemberTypes.Concrete Then
                oSectionsFile = New IniFile(folderPath & "ConcreteSections.txt")
            End If

            Dim szProfileGroup As String = oSectionsFile.GetString("Default section", "Group", "")
            Dim szProfileName As String = oSectionsFile.GetString("Default section", "Name", "")

            '... Initialize textbox containing material
            Dim msMaterial As New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")
            If MemberType = MemberTypes.Steel Then
                msMaterial = New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")
            End If
            If MemberType = MemberTypes.Timber Then
                msMaterial = New clsMaterial(clsMaterial.MaterialTypes.Timber, "C24")
            End If
            If MemberType = MemberTypes.Concrete Then
                msMaterial = New clsMaterial(clsMaterial.MaterialTypes.Concrete, "C25/30")
            End If
            TextBox_Material.Text = msMaterial.Name
            SelectedMaterial = msMaterial

            '... Initialize default section textbox
            If MemberType = MemberTypes.Steel Then
                SelectedSection = New clsSection(CType(frmSectionDatabase.MaterialTypes.Steel, frmSectionDatabase.MaterialTypes), szProfileGroup, szProfileName, "")
            End If
            If MemberType = MemberTypes.Timber Then
                SelectedSection = New clsSection(CType(frmSectionDatabase.MaterialTypes.Timber, frmSectionDatabase.MaterialTypes), szProfileGroup, szProfileName, "")
            End If
            If MemberType = MemberTypes.Concrete Then
                SelectedSection = New clsSection(CType(frmSectionDatabase.MaterialTypes.Concrete, frmSectionDatabase.MaterialTypes), szProfileGroup, szProfileName, "")
            End If
            TextBox_Section.Text = SelectedSection.Name

            '... Set default section icon
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager("GalneZa", System.Reflection.Assembly.GetExecutingAssembly())
            If MemberType = MemberTypes.Steel Then
                PictureBox_Section.Image = ImageList_SectionImages.Images("SteelSection.png")
            End If
            If MemberType = MemberTypes.Timber Then
                PictureBox_Section.Image = ImageList_SectionImages.Images("TimberSection.png")
            End If
            If MemberType = MemberTypes.Concrete Then
                PictureBox_Section.Image = ImageList_SectionImages.Images("ConcreteSection.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Close called from code is reported as UserClosing, so FormClosing hides the form instead of
    ''' disposing it.
    ''' </summary>
    Private Sub Button_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prepares a member and starts the two-point snap. The member is created later by
    ''' UIControl.AddMemberWithSnaps, once both points are picked.
    ''' </summary>
    Private Sub Button_Draw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Draw.Click

        Dim msMemberData As Object = Nothing

        '...Verify member name
        If UIControl.CheckMemberName(TextBox_Name.Text) Then

            '... Increase name
            If MemberType = MemberTypes.Steel Then
                msMemberData = New clsUISteelMember
            End If
            If MemberType = MemberTypes.Timber Then
                msMemberData = New clsUITimberMember
            End If
            If MemberType = MemberTypes.Concrete Then
                msMemberData = New clsUIConcreteMember
            End If
            TextBox_Name.Text = UIControl.GetNextName(msMemberData)

        End If

        '... Record gamma
        Dim dGamma As Double = ZenneVan.clsTextConversion.StringToDouble(TextBox_gamma.Text)
        ' Angles strictly between -360 and 360 are kept and negative ones shifted into range. For
        ' example, -90 becomes 270 and 45 stays 45. Values of 360, -360 or beyond are reset to 0.
        If dGamma < 360 And dGamma > -360 Then
            If dGamma < 0 Then dGamma = 360 + dGamma
            Gamma = dGamma
            TextBox_gamma.Text = CStr(dGamma)
        Else
            TextBox_gamma.Text = CStr(0)
            Gamma = 0
        End If

        ' This sets the form's own Name property from the text box; MemberName is not changed
        ' here.
        Me.Name = TextBox_Name.Text

        '... Initialize membercreating (this will trigger the ObjectAdded event later)
        UIControl.oGDIView.ResetSnapRequests()
        Dim oSnapReq1 As clsSnapRequest = New clsSnapRequest
        oSnapReq1.SnapMode = PririTix.View3D.SnapModes.GridPoint + _
                                PririTix.View3D.SnapModes.ObjectSnapModes_ExistingNodes
        UIControl.oGDIView.SnapRequests.Add(oSnapReq1)

        Dim oSnapReq2 As clsSnapRequest = New clsSnapRequest
        oSnapReq2.SnapMode = PririTix.View3D.SnapModes.GridPoint + _
                                PririTix.View3D.SnapModes.ObjectSnapModes_ExistingNodes
        ' Only the end-point request draws a rubber band, giving a line from the first point while
        ' the second is chosen.
        oSnapReq2.ShowRubberBand = True
        UIControl.oGDIView.SnapRequests.Add(oSnapReq2)
        ' When both snaps finish the view calls UIControl.AddMemberWithSnaps; if the user cancels
        ' it calls UIControl.CancelCommand.
        UIControl.oGDIView.SnapFinishedFunction = New View3D.SnapDelegate(AddressOf UIControl.AddMemberWithSnaps)
        UIControl.oGDIView.CancelFunction = New View3D.SnapDelegate(AddressOf UIControl.CancelCommand)
        UIControl.oGDIView.BeginSnap()

        ' Results are marked unavailable before snapping starts, since a new member changes the
        ' model.
        UIControl.SetResultsAvailability(False)

        '... Begin point snapping
        UIControl.BeginSnap()

    End Sub

    ''' <summary>
    ''' Opens the section database for the current member kind with the current section pre-set. The
    ''' chosen section is taken only if the dialog was not cancelled, returned a section and still
    ''' reports the same material kind as the member.
    ''' </summary>
    Private Sub Button_SelectProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_SelectProfile.Click

        If MemberType = MemberTypes.Steel Then
            oForm.MaterialType = JalmeTra.frmSectionDatabase.MaterialTypes.Steel
        End If
        If MemberType = MemberTypes.Timber Then
            oForm.MaterialType = JalmeTra.frmSectionDatabase.MaterialTypes.Timber
        End If
        If MemberType = MemberTypes.Concrete Then
            oForm.MaterialType = JalmeTra.frmSectionDatabase.MaterialTypes.Concrete
        End If

        '... Assign current section
        oForm.CurrentSection = SelectedSection

        ' The group and section name are cleared so the previous pick does not carry over into
        ' this showing of the reused dialog.
        oForm.SelectedGroup = ""
        oForm.SelectedSection = ""

        UIControl.oMainForm.AddOwnedForm(oForm)
        ' ShowDialog refuses a form that is already visible, so the reused dialog is hidden first.
        oForm.Visible = False
        oForm.ShowDialog()

        If Not oForm.Cancelled Then

            Dim bAcceptableMaterial As Boolean = False

            If Not oForm.SectionToModel Is Nothing Then

                '...Form is not cancelled; but check if the material type is correct
                If oForm.MaterialType = frmSectionDatabase.MaterialTypes.Steel And MemberType = MemberTypes.Steel Then
                    bAcceptableMaterial = True
                End If

                If oForm.MaterialType = frmSectionDatabase.MaterialTypes.Timber And MemberType = MemberTypes.Timber Then
                    bAcceptableMaterial = True
                End If

                If oForm.MaterialType = frmSectionDatabase.MaterialTypes.Concrete And MemberType = MemberTypes.Concrete Then
                    bAcceptableMaterial = True
                End If

                If bAcceptableMaterial Then

                    TextBox_Section.Text = oForm.SectionToModel.Name
                    SelectedSection = oForm.SectionToModel
                End If

            End If
        End If


    End Sub

    ''' <summary>
    ''' Works like the section picker but for materials. Acceptance depends on SelectedMaterial
    ''' being non-empty, while the value stored is MaterialToModel.
    ''' </summary>
    Private Sub Button_SelectMaterial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_SelectMaterial.Click

        If MemberType = MemberTypes.Steel Then
            oFormMaterial.MaterialType = clsMaterial.MaterialTypes.Steel
        End If
        If MemberType = MemberTypes.Timber Then
            oFormMaterial.MaterialType = clsMaterial.MaterialTypes.Timber
        End If
        If MemberType = MemberTypes.Concrete Then
            oFormMaterial.MaterialType = clsMaterial.MaterialTypes.Concrete
        End If

        '... Assign current material
        oFormMaterial.SelectedMaterial = ""
        oFormMaterial.CurrentMaterial = SelectedMaterial


        UIControl.oMainForm.AddOwnedForm(oFormMaterial)
        oFormMaterial.ShowDialog()

        Dim bAcceptableMaterial As Boolean = False

        If Not oFormMaterial.Cancelled Then
            If Not oFormMaterial.SelectedMaterial = "" Then

                '...Form is not cancelled; but check if the material type is correct
                If MemberType = MemberTypes.Steel And oFormMaterial.MaterialType = clsMaterial.MaterialTypes.Steel Then
                    bAcceptableMaterial = True
                End If

                If MemberType = MemberTypes.Timber And oFormMaterial.MaterialType = clsMaterial.MaterialTypes.Timber Then
                    bAcceptableMaterial = True
                End If

                If MemberType = MemberTypes.Concrete And oFormMaterial.MaterialType = clsMaterial.MaterialTypes.Concrete Then
                    bAcceptableMaterial = True
                End If

                If bAcceptableMaterial Then

                    TextBox_Material.Text = oFormMaterial.MaterialToModel.Name
                    SelectedMaterial = oFormMaterial.MaterialToModel
                End If
            End If
        End If


    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_Description.TextChanged

    End Sub

    Private Sub TextBox_Material_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Material.TextChanged

    End Sub
End Class
