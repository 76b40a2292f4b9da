' Collects the settings for importing a DXF model: source file, unit, origin location, offsets,
' rounding, gravity direction, member type, section and material. The caller sets oLanguage before
' showing the form, and may also set MemberType, Unit and ImportOriginLocation. Load fills the
' captions and combo boxes and sets a default section and material. Changing the member type
' reloads per-type defaults from resource files, and the section and material buttons open picker
' dialogs whose result is kept only if it fits the current type. OK copies the control values into
' the public properties and clears Cancelled, and the caller reads those properties after the
' dialog closes.
Imports BrimevioFileIO
Imports JalmeTra
Imports System.Globalization
Imports ZenneVan
Public Class frmImportModel


#Region " Variables "
    ''' <summary>
    ''' Language line numbers for the member type combo. Their order sets the item order, and the
    ''' selected index is cast straight to frmAddMember.MemberTypes, so the order must follow that
    ''' enum's values.
    ''' </summary>
    Private SectionTypeNames() As Integer = {551, 552, 553}
    ''' <summary>
    ''' Line numbers for the unit combo, one per Units value in enum order, because the selected
    ''' index is cast to Units on OK.
    ''' </summary>
    Private UnitNames() As Integer = {538, 539, 540, 541, 542}
    ''' <summary>
    ''' Nine line numbers, one per ImportOriginLocations value in the same order, so combo index 0
    ''' maps to DXFOrigin and index 8 to CornerPxNyNz.
    ''' </summary>
    Private ImportOriginLocationNames() As Integer = {545, 560, 561, 562, 563, 564, 565, 566, 567}
    Public Enum SectionTypes As Integer
        Steel = 0
        Timber = 1
        Concrete_Rectangle = 2
    End Enum
    ''' <summary>
    ''' Values equal the positions of the unit combo items; for example, choosing the fourth item
    ''' gives index 3, which casts to Inches.
    ''' </summary>
    Public Enum Units As Integer
        Millimeters = 0
        Centimeters = 1
        Meters = 2
        Inches = 3
        Feet = 4
    End Enum
    ''' <summary>
    ''' Values match the item positions in the location combo built from ImportOriginLocationNames.
    ''' </summary>
    Public Enum ImportOriginLocations As Integer
        DXFOrigin = 0
        CornerPxPyPz = 1
        CornerNxPyPz = 2
        CornerNxNyPz = 3
        CornerPxNyPz = 4
        CornerPxPyNz = 5
        CornerNxPyNz = 6
        CornerNxNyNz = 7
        CornerPxNyNz = 8
    End Enum
    ''' <summary>
    ''' Set from the rounding combo's index, so its items must follow this order; index 0, chosen on
    ''' Load, gives None.
    ''' </summary>
    Public Enum ImportRoundings As Integer
        None = 0
        TenthMillimeter = 1
        Millimeter = 2
        Centimeter = 3
        Desimeter = 4
        Meter = 5
    End Enum
#End Region

#Region " Properties "
    ''' <summary>
    ''' Set only by OK: index 0 gives "Z", 1 gives "Y" and 2 gives "X". Any other index keeps the
    ''' previous value, which is Nothing until OK has run once.
    ''' </summary>
    Public GravityDirection As String
    Private _oLanguage As LanguageDataBase
    ''' <summary>
    ''' Must be set before the form loads, because Load calls UpdateLanguage, which reads every
    ''' caption from it. It is also handed on to the section and material pickers.
    ''' </summary>
    Public Property oLanguage() As LanguageDataBase
        Get
            Return _oLanguage
        End Get
        Set(ByVal value As LanguageDataBase)
            _oLanguage = value
        End Set
    End Property

    Private oPickerControl As frmSectionDatabase = New frmSectionDatabase
    ''' <summary>
    ''' Starts True and only OK clears it, so closing the form any other way reports a cancelled
    ''' import.
    ''' </summary>
    Private _bCancelled As Boolean = True
    Public Property Cancelled() As Boolean
        Get
            Return _bCancelled
        End Get
        Set(ByVal value As Boolean)
            _bCancelled = value
        End Set
    End Property
    Private _eMemberType As frmAddMember.MemberTypes
    ''' <summary>
    ''' Read on Load to pick the default material and section image. After that it is kept in step
    ''' with the member type combo by that combo's SelectedIndexChanged handler.
    ''' </summary>
    Public Property MemberType() As frmAddMember.MemberTypes
        Get
            Return _eMemberType
        End Get
        Set(ByVal value As frmAddMember.MemberTypes)
            _eMemberType = value
        End Set
    End Property
    Private _oSelectedSection As clsSection
    Public Property SelectedSection() As clsSection
        Get
            Return _oSelectedSection
        End Get
        Set(ByVal value As clsSection)
            _oSelectedSection = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other settings, this one is not copied by OK; it follows the rounding combo each
    ''' time its selection changes.
    ''' </summary>
    Private _eRounding As frmImportModel.ImportRoundings = frmImportModel.ImportRoundings.None
    Public Property Rounding() As frmImportModel.ImportRoundings
        Get
            Return _eRounding
        End Get
        Set(ByVal value As frmImportModel.ImportRoundings)
            _eRounding = value
        End Set
    End Property
    ''' <summary>
    ''' The x, y and z offsets are parsed from TextBox_x, TextBox_y and TextBox_z on OK and stay 0
    ''' until then.
    ''' </summary>
    Private _dx As Double = 0
    Public Property x() As Double
        Get
            Return _dx
        End Get
        Set(ByVal value As Double)
            _dx = value
        End Set
    End Property
    Private _dy As Double = 0
    Public Property y() As Double
        Get
            Return _dy
        End Get
        Set(ByVal value As Double)
            _dy = value
        End Set
    End Property
    Private _dz As Double = 0
    Public Property z() As Double
        Get
            Return _dz
        End Get
        Set(ByVal value As Double)
            _dz = value
        End Set
    End Property
    Private _szSelectedGroup As String = ""
    Public Property SelectedGroup() As String
        Get
            Return _szSelectedGroup
        End Get
        Set(ByVal value As String)
            _szSelectedGroup = value
        End Set
    End Property
    ''' <summary>
    ''' Taken as typed in TextBox_File on OK; no check is made here, so a typed path is passed on
    ''' unchanged.
    ''' </summary>
    Private _szFilePath As String = ""
    Public Property FilePath() As String
        Get
            Return _szFilePath
        End Get
        Set(ByVal value As String)
            _szFilePath = value
        End Set
    End Property
    ''' <summary>
    ''' Used by UpdateComboBox_Location to preselect the location combo, then overwritten from that
    ''' combo on OK.
    ''' </summary>
    Private _eImportOriginLocation As frmImportModel.ImportOriginLocations = frmImportModel.ImportOriginLocations.DXFOrigin
    Public Property ImportOriginLocation() As frmImportModel.ImportOriginLocations
        Get
            Return _eImportOriginLocation
        End Get
        Set(ByVal value As frmImportModel.ImportOriginLocations)
            _eImportOriginLocation = value
        End Set
    End Property
    ''' <summary>
    ''' Used to preselect the unit combo, but Load then forces index 0, so the combo starts on its
    ''' first item whatever value was set.
    ''' </summary>
    Private _eUnit As frmImportModel.Units = frmImportModel.Units.Millimeters
    Public Property Unit() As frmImportModel.Units
        Get
            Return _eUnit
        End Get
        Set(ByVal value As frmImportModel.Units)
            _eUnit = value
        End Set
    End Property
    ''' <summary>
    ''' Load and every member type change replace this with the type's default material, and the
    ''' material picker may replace it again.
    ''' </summary>
    Private _oSelectedMaterial As clsMaterial = Nothing
    Public Property SelectedMaterial() As clsMaterial
        Get
            Return _oSelectedMaterial
        End Get
        Set(ByVal value As clsMaterial)
            _oSelectedMaterial = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Every setting except Rounding is read from the controls here, so the properties only reflect
    ''' the form after OK.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click

        ' The cast relies on the combo items following the enum order given by SectionTypeNames.
        MemberType = CType(ComboBox_TypeOfMembers.SelectedIndex, frmAddMember.MemberTypes)
        FilePath = TextBox_File.Text
        Unit = CType(ComboBox_Units.SelectedIndex, frmImportModel.Units)
        ImportOriginLocation = CType(ComboBox_Location.SelectedIndex, frmImportModel.ImportOriginLocations)
        ' The offsets take a comma or a point as the decimal separator, whatever the user's
        ' locale. Text that is not a number reads as 0.
        x = clsTextConversion.StringToDouble(TextBox_x.Text)
        y = clsTextConversion.StringToDouble(TextBox_y.Text)
        z = clsTextConversion.StringToDouble(TextBox_z.Text)
        If ComboBox_GravityDirection.SelectedIndex = 0 Then GravityDirection = "Z"
        If ComboBox_GravityDirection.SelectedIndex = 1 Then GravityDirection = "Y"
        If ComboBox_GravityDirection.SelectedIndex = 2 Then GravityDirection = "X"
        ' Cleared just before closing, so the caller can tell OK apart from any other way of
        ' closing.
        _bCancelled = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each caption is looked up by number in oLanguage. The three combo refills at the end rebuild
    ''' their item lists in the current language and reselect items from the current property
    ''' values.
    ''' </summary>
    Private Sub UpdateLanguage()
        Me.Text = oLanguage.GiveLine(532)
        GroupBox_SourceFile.Text = oLanguage.GiveLine(533)
        Label_FilePath.Text = oLanguage.GiveLine(534)
        Button_Browse.Text = oLanguage.GiveLine(535)

        GroupBox_ScaleLocation.Text = oLanguage.GiveLine(536)
        Label_DXFUnit.Text = oLanguage.GiveLine(537)
        Label_Location.Text = oLanguage.GiveLine(543)
        Label_LocationOf.Text = oLanguage.GiveLine(544)
        Label_RoundingTo.Text = oLanguage.GiveLine(547)

        GroupBox_ProfileSection.Text = oLanguage.GiveLine(549)
        Label_SectionType.Text = oLanguage.GiveLine(550)
        Label_Section.Text = oLanguage.GiveLine(555)
        Button_Select.Text = oLanguage.GiveLine(554)
        Button_OK.Text = oLanguage.GiveLine(556)

        GroupBox_Material.Text = oLanguage.GiveLine(558)
        Label_Material.Text = oLanguage.GiveLine(559)
        Button_SelectMaterial.Text = oLanguage.GiveLine(554)
        Label_GravityDirection.Text = oLanguage.GiveLine(546)
        UpdateComboBox_Location()
        UpdateComboBox_Units()
        UpdateComboBox_TypeOfMembers()


    End Sub

    ''' <summary>
    ''' Clearing first leaves exactly nine items, so the property cast to Integer is a valid index;
    ''' for example, CornerNxPyPz (2) selects the third item.
    ''' </summary>
    Private Sub UpdateComboBox_Location()
        ComboBox_Location.Items.Clear()
        For Each iNumber As Integer In ImportOriginLocationNames
            ComboBox_Location.Items.Add(oLanguage.GiveLine(iNumber))
        Next
        ComboBox_Location.SelectedIndex = CType(ImportOriginLocation, Integer)
    End Sub

    Private Sub UpdateComboBox_Units()
        ComboBox_Units.Items.Clear()
        For Each iNumber As Integer In UnitNames
            ComboBox_Units.Items.Add(oLanguage.GiveLine(iNumber))
        Next
        ' Unit cast to Integer selects the matching item; for example, Meters selects index 2.
        ComboBox_Units.SelectedIndex = CType(Unit, Integer)
    End Sub

    Private Sub UpdateComboBox_TypeOfMembers()
        ComboBox_TypeOfMembers.Items.Clear()
        For Each iNumber As Integer In SectionTypeNames
            ComboBox_TypeOfMembers.Items.Add(oLanguage.GiveLine(iNumber))
        Next
        ' Setting the index can raise SelectedIndexChanged, which reloads the per-type default
        ' section and material.
        ComboBox_TypeOfMembers.SelectedIndex = CType(MemberType, Integer)
    End Sub

    ''' <summary>
    ''' UpdateLanguage runs first so the combo boxes hold items before their indexes are set,
    ''' because an index outside the item list throws.
    ''' </summary>
    Private Sub frmImportModel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        UpdateLanguage()
        ' Moves the member type and unit combos back to their first items, overriding values
        ' passed in before loading; the gravity combo starts on the item OK reads as "Z".
        ComboBox_TypeOfMembers.SelectedIndex = 0
        ComboBox_Units.SelectedIndex = 0
        ComboBox_GravityDirection.SelectedIndex = 0

        ' The starting section always comes from the steel section file, using the Group and Name
        ' keys of its "Default section" entry; each is empty when missing.
        Dim szPath As String = clsPaths.GetResourcesPath()
        Dim INI As BrimevioFileIO.IniFile = New BrimevioFileIO.IniFile(szPath & "SteelSections.txt")

        Dim sSubName As String = INI.GetString("Default section", "Group", "")
        Dim sPartName As String = INI.GetString("Default section", "Name", "")

        Dim oCurrentSection As clsSection = New clsSection(frmSectionDatabase.MaterialTypes.Steel, sSubName, sPartName)

        TextBox_Section.Text = oCurrentSection.Name
        SelectedSection = oCurrentSection
        ComboBox_rounding.SelectedIndex = 0

        ' Defaults to steel S355 and is replaced below by the grade for the current MemberType; a
        ' value that matches none of the three keeps S355.
        Dim _oMaterial As clsMaterial = New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")

        If MemberType = frmAddMember.MemberTypes.Steel Then _oMaterial = New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")
        If MemberType = frmAddMember.MemberTypes.Timber Then _oMaterial = New clsMaterial(clsMaterial.MaterialTypes.Timber, "C24")
        If MemberType = frmAddMember.MemberTypes.Concrete Then _oMaterial = New clsMaterial(clsMaterial.MaterialTypes.Concrete, "C25/30")

        TextBox_Material.Text = _oMaterial.Name

        SelectedMaterial = _oMaterial

        ' The image is looked up by key in the image list; for any other MemberType, the picture
        ' stays as designed.
        If MemberType = frmAddMember.MemberTypes.Steel Then PictureBox_Section.Image = ImageList_SectionImages.Images.Item("SteelSection.png")
        If MemberType = frmAddMember.MemberTypes.Timber Then PictureBox_Section.Image = ImageList_SectionImages.Images.Item("TimberSection.png")
        If MemberType = frmAddMember.MemberTypes.Concrete Then PictureBox_Section.Image = ImageList_SectionImages.Images.Item("ConcreteSection.png")


    End Sub

    ''' <summary>
    ''' A fresh picker is built on each click and seeded with the language, the material type
    ''' matching MemberType and the current section, with empty group and section names.
    ''' </summary>
    Private Sub Button_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Select.Click

        Dim oSectionPickerControl As frmSectionDatabase = New frmSectionDatabase
        oSectionPickerControl.oLanguage = oLanguage
        If MemberType = frmAddMember.MemberTypes.Steel Then oSectionPickerControl.MaterialType = frmSectionDatabase.MaterialTypes.Steel
        If MemberType = frmAddMember.MemberTypes.Timber Then oSectionPickerControl.MaterialType = frmSectionDatabase.MaterialTypes.Timber
        If MemberType = frmAddMember.MemberTypes.Concrete Then oSectionPickerControl.MaterialType = frmSectionDatabase.MaterialTypes.Concrete
        oSectionPickerControl.CurrentSection = SelectedSection
        oSectionPickerControl.SelectedGroup = ""
        oSectionPickerControl.SelectedSection = ""
        oSectionPickerControl.Visible = False
        ' ShowDialog blocks until the picker closes, so its result properties can be read right
        ' after.
        oSectionPickerControl.ShowDialog()
        ' The result is kept only when the picker was not cancelled, returned a section, and its
        ' MaterialType after closing still corresponds to MemberType. Otherwise the earlier
        ' section and its text stay.
        If oSectionPickerControl.Cancelled = False Then

            Dim MaterialAndTypeMatch As Boolean = False
            If Not oSectionPickerControl.SectionToModel Is Nothing Then
                If oSectionPickerControl.MaterialType = frmSectionDatabase.MaterialTypes.Steel And MemberType = frmAddMember.MemberTypes.Steel Then
                    MaterialAndTypeMatch = True
                End If
                If oSectionPickerControl.MaterialType = frmSectionDatabase.MaterialTypes.Timber And MemberType = frmAddMember.MemberTypes.Timber Then
                    MaterialAndTypeMatch = True
                End If
                If oSectionPickerControl.MaterialType = frmSectionDatabase.MaterialTypes.Concrete And MemberType = frmAddMember.MemberTypes.Concrete Then
                    MaterialAndTypeMatch = True
                End If

                If MaterialAndTypeMatch = True Then
                    TextBox_Section.Text = oSectionPickerControl.SectionToModel.Name
                    SelectedSection = oSectionPickerControl.SectionToModel

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick a .dxf file; only the path is copied into TextBox_File, and nothing is
    ''' opened here.
    ''' </summary>
    Private Sub Button_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Browse.Click

        Dim oOpenFileDialogControl As OpenFileDialog = New OpenFileDialog()
        oOpenFileDialogControl.Filter = "Dxf-files|*.dxf"
        oOpenFileDialogControl.ShowDialog()
        ' A cancelled dialog leaves FileName empty, so the text box keeps its previous path.
        If oOpenFileDialogControl.FileName = "" Then

            oOpenFileDialogControl = Nothing
            Exit Sub

        End If

        TextBox_File.Text = oOpenFileDialogControl.FileName

    End Sub

    ''' <summary>
    ''' Switching member type resets both the section and the material to the defaults of the new
    ''' type, discarding earlier picks.
    ''' </summary>
    Private Sub ComboBox_TypeOfMembers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_TypeOfMembers.SelectedIndexChanged

        MemberType = CType(ComboBox_TypeOfMembers.SelectedIndex, frmAddMember.MemberTypes)


        Dim _oSteelMember As clsUISteelMember = Nothing
        Dim _oNoSteelMember As clsUITimberMember = Nothing
        Dim _oConcreteMember As clsUIConcreteMember = Nothing

        If MemberType = frmAddMember.MemberTypes.Steel Then _oSteelMember = New clsUISteelMember
        If MemberType = frmAddMember.MemberTypes.Timber Then _oNoSteelMember = New clsUITimberMember()
        If MemberType = frmAddMember.MemberTypes.Concrete Then _oConcreteMember = New clsUIConcreteMember()


        Dim szPath As String = clsPaths.GetResourcesPath()
        Dim INI As BrimevioFileIO.IniFile = Nothing

        ' Each member type has its own section file in the resources folder, and its "Default
        ' section" entry gives the starting group and name.
        If MemberType = frmAddMember.MemberTypes.Steel Then INI = New BrimevioFileIO.IniFile(szPath & "SteelSections.txt")
        If MemberType = frmAddMember.MemberTypes.Timber Then INI = New BrimevioFileIO.IniFile(szPath & "TimberSections.txt")
        If MemberType = frmAddMember.MemberTypes.Concrete Then INI = New BrimevioFileIO.IniFile(szPath & "ConcreteSections.txt")

        Dim sSubName As String = INI.GetString("Default section", "Group", "")
        Dim sPartName As String = INI.GetString("Default section", "Name", "")

        ' Starts as steel S355 and is replaced by the grade for the chosen type; for example,
        ' Timber gives C24 and Concrete gives C25/30.
        Dim _oMaterial As clsMaterial = New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")

        If MemberType = frmAddMember.MemberTypes.Steel Then _oMaterial = New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")
        If MemberType = frmAddMember.MemberTypes.Timber Then _oMaterial = New clsMaterial(clsMaterial.MaterialTypes.Timber, "C24")
        If MemberType = frmAddMember.MemberTypes.Concrete Then _oMaterial = New clsMaterial(clsMaterial.MaterialTypes.Concrete, "C25/30")
        TextBox_Material.Text = _oMaterial.Name
        SelectedMaterial = _oMaterial

        ' The section is built from the group and name read above, with the material type matching
        ' MemberType.
        If MemberType = frmAddMember.MemberTypes.Steel Then SelectedSection = New clsSection(frmSectionDatabase.MaterialTypes.Steel, sSubName, sPartName)
        If MemberType = frmAddMember.MemberTypes.Timber Then SelectedSection = New clsSection(frmSectionDatabase.MaterialTypes.Timber, sSubName, sPartName)
        If MemberType = frmAddMember.MemberTypes.Concrete Then SelectedSection = New clsSection(frmSectionDatabase.MaterialTypes.Concrete, sSubName, sPartName)

        TextBox_Section.Text = SelectedSection.Name

        Dim oResourcesFiles As System.Resources.ResourceManager = New System.Resources.ResourceManager("GalneZa", System.Reflection.Assembly.GetExecutingAssembly)
        If MemberType = frmAddMember.MemberTypes.Steel Then PictureBox_Section.Image = ImageList_SectionImages.Images.Item("SteelSection.png")
        If MemberType = frmAddMember.MemberTypes.Timber Then PictureBox_Section.Image = ImageList_SectionImages.Images.Item("TimberSection.png")
        If MemberType = frmAddMember.MemberTypes.Concrete Then PictureBox_Section.Image = ImageList_SectionImages.Images.Item("ConcreteSection.png")


    End Sub

    ''' <summary>
    ''' Index 0 gives None; for example, index 2 casts to Millimeter.
    ''' </summary>
    Private Sub ComboBox_rounding_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_rounding.SelectedIndexChanged
        Rounding = CType(ComboBox_rounding.SelectedIndex, frmImportModel.ImportRoundings)
    End Sub

    ''' <summary>
    ''' Works like the section picker: opens a fresh material dialog for the current type, seeded
    ''' with the current material and an empty selected name.
    ''' </summary>
    Private Sub Button_SelectMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SelectMaterial.Click


        Dim _oMaterial As frmMaterialDataBase = New frmMaterialDataBase
        _oMaterial.oLanguage = oLanguage
        If MemberType = frmAddMember.MemberTypes.Steel Then _oMaterial.MaterialType = clsMaterial.MaterialTypes.Steel
        If MemberType = frmAddMember.MemberTypes.Timber Then _oMaterial.MaterialType = clsMaterial.MaterialTypes.Timber
        If MemberType = frmAddMember.MemberTypes.Concrete Then _oMaterial.MaterialType = clsMaterial.MaterialTypes.Concrete
        _oMaterial.SelectedMaterial = ""
        _oMaterial.CurrentMaterial = SelectedMaterial
        _oMaterial.ShowDialog()
        Dim MaterialAndTypeMatch As Boolean = False
        ' A new material is accepted only when the dialog was not cancelled, returned a non-empty
        ' name, and its MaterialType still corresponds to MemberType.
        If Not _oMaterial.Cancelled Then
            If Not _oMaterial.SelectedMaterial = "" Then
                If MemberType = frmAddMember.MemberTypes.Steel And _oMaterial.MaterialType = clsMaterial.MaterialTypes.Steel Then MaterialAndTypeMatch = True
                If MemberType = frmAddMember.MemberTypes.Timber And _oMaterial.MaterialType = clsMaterial.MaterialTypes.Timber Then MaterialAndTypeMatch = True
                If MemberType = frmAddMember.MemberTypes.Concrete And _oMaterial.MaterialType = clsMaterial.MaterialTypes.Concrete Then MaterialAndTypeMatch = True
                If MaterialAndTypeMatch = True Then
                    TextBox_Material.Text = _oMaterial.MaterialToModel.Name
                    SelectedMaterial = _oMaterial.MaterialToModel
                Else
                    Dim oMessage As MessageForm = New MessageForm

                End If
            End If
        End If

    End Sub

    Private Sub Label_Material_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Material.Click

    End Sub

    Private Sub frmImportModel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave

    End Sub
End Class
