Option Explicit On
Imports System.Windows.Forms
Imports System.Collections.ObjectModel
Imports ZenneVan
Imports JigiParser
Imports BrimevioFileIO
''' <summary>
''' Holds one cross-section loaded from a section text file. It keeps the named property fields, the
''' same values keyed by lowercase name in Parameters, and the outline Shape built from them.
''' </summary>
Public Class clsSection
    ''' <summary>Name of section used e.g. in creating data reports</summary>
    Public Name As String
    Public GroupName As String
    Public Area As Double, _ 'mm^2
        Alpha As Double, _
        Iz As Double, _
        Iy As Double, _
        It As Double, _ 'mm^4
        Wz As Double, _
        Wy As Double, _
        Wt As Double, _
        Gcz As Double, _
        Gcy As Double, _ 'mm^3
        h As Double, _ 'mm height
        w As Double, _ 'mm width
        Ls As Double, _
        Wpc As Double, _
        W2 As Double, _
        g As Double, _
        WplY As Double, _
        WplZ As Double, _
        enY As Double, _
        enZ As Double, _
        epY As Double, _
        epZ As Double, _
        tw As Double, _ 'mm web thickness
        tf As Double, _ 'mm flange thickness
        ri As Double, _ 'mm inner radius
        Wg As Double, _
        ro As Double, _ 'mm circular concrete and hollow section radius
        ch As Double 'mm chamfer

    Public SectionType As SectionTypes
    Public MaterialType As frmSectionDatabase.MaterialTypes
    Public Shape As clsShape

    ''' <summary>
    ''' Scale factor to be applied to shape making up the end points of the section.
    ''' When an item exists at the end of a bar or big bar that is being automatically rotated and extruded
    ''' this scale factor may be used to change the size of the shape on whch the extrusion component
    ''' is based; usually normal size is 1 and small size is 0.
    ''' </summary>
    Public EndScaleFactor As Double = 1.0

    Public Enum SectionShadingModes
        Flat
        Gouraud
    End Enum
    Public ShadingMode As SectionShadingModes = SectionShadingModes.Flat

    Public Enum CullingModes
        None = 1
        '< don't change the shape of the vertices when the view is rotated
        Clockwise = 2
        '< if a vertex is being viewed from the reverse side then cull it
        Counterclockwise = 3 '< if a vertex is being viewed from the reverse side then cull it; but consider points to be in clockwise order
        AlwaysSee = None
        ShowExterior = Clockwise
        ShowInterior = Counterclockwise
    End Enum

    Private _eFaceNormalDirection As clsSectionExtrusion.FaceNormalDirections = clsSectionExtrusion.FaceNormalDirections.Outside
    Private _eCullingMode As CullingModes = CullingModes.None




    ''' <summary>
    ''' This is the collection to be used as a general means of storage of section parameters in the future.
    ''' For backward compatibility with Jigi v. 2.2 the older section parameters are given here individually for now.
    ''' </summary>
    Public Parameters As New Collection


    ''' <summary>
    ''' Are the ends of an extruded section to be filled or just a hollow shape
    ''' </summary>
    Public FillEnds As Boolean

    Public Enum SectionTypes
        HotRolledAngle
        HotRolledRectangleBar
        HotRolledRoundBar
        HotRolledTee
        ColdFormedTube
        SHSColdFormed
        RHSColdFormed
        RHSHotRolled
        SHSHotRolled
        IHotrolledparallel
        IHotrolledDin
        UHotRolledDin
        UParallelHotRolled
        UChannelColdFormed
        HotRolledTube
        CWelded
        IWelded
        BoxWelded
        LumberRaw 'spruce beam Lumber datatype either raw or dimensioned
        LumberDimensioned
        Kerto
        GluLam
        RectangleConcrete
        CircularConcrete
        TConcrete
        LConcrete
        ITConcrete
        ITSConcrete
        PIPE = 28
        Truncated_Pyramid = 29
        SteelReinforcedConcreteColumn = 30
        UnsymmetricalI = 31
        RotatedUnsymmetricalI = 32
        ConcreteDoubleT = 33
        CROSS_SECTION_SLAB_X_DIR = 34
        clsDoubleChannelSectionType = 35
        clsPerforatedStiffenedTubeSectionType = 36
        clsDoubleAngleSectionType = 37
        clsLatticeSectionType = 38
        clsFilledTubeSectionType = 39
        clsGirtSectionType = 40
        I_SECTION_ALVE = 41
        I_SECTION_ALVE2 = 42
        T_SECTION_ALVE = 43
        T_SECTION_ALVE_ENGEL = 44
        L_PROFIEL_ALVE = 45
        Tube_rond_ALVE = 46
        BOX_AVULVES = 47
        L_section_bent = 48
        NPR_2932 = 49
        Bulb = 50
        CastIron = 51
        Cross_section = 52
        User_Defined_Section = 53
        clsSectionCustomSYmmetrical = 54
        IPFmultiLB_I = 55
        Polinomial_I = 56
        ChannelSection_Reinforced = 57
        ISection_Reinforced = 58
        ReversedChannelSection_Reinforced = 59
        ReversedISection_Reinforced = 60
        RectangularHSS_Reinforced = 61
        SquareHSS_Reinforced = 62
        RSGR = 63
        Circle = CircularConcrete
        CIRCULAR = CircularConcrete
        enZIntRoundTubular = CircularConcrete
        enZITsect = ITConcrete
        enZIsect = ITConcrete
        enZInvIsect = ITSConcrete
        enZInvLsect = LConcrete
        enzInvTsect = TConcrete
        clsIBeamSymSectionType = IHotrolledparallel
        clsIBeamAsymSectionType = IWelded
        clsChannelSectionType = UParallelHotRolled
        clsTSectionType = HotRolledTee
        clsPipeSectionType = HotRolledTube
        clsTubeSectionType = RHSHotRolled
        clsAngleSectionType = HotRolledAngle
        Box_Welded = BoxWelded
        Circular_Tube = HotRolledTube
        Rectangular_Hollow_Section_CF = RHSColdFormed
        Rectangular_Hollow_Section_HR = RHSHotRolled
        Square_Hollow_Section_CF = SHSColdFormed
        Square_Hollow_Section_HR = SHSHotRolled
        RectangleMember = LumberRaw
        RectangleSection = LumberDimensioned
        Timber_Framing = Kerto
        BETBlock = GluLam
        h_hot_rolled_section = IHotrolledparallel
        i_symm_parallelflanges = IHotrolledparallel
        I_section = IHotrolledparallel
        H_section = IHotrolledparallel
        I_section_roll = IHotrolledparallel
        ISection = IHotrolledparallel
        I_Section_rolled = IHotrolledparallel
        IPE_I = IHotrolledparallel
        HEA_I = IHotrolledparallel
        HEB_I = IHotrolledparallel
        HEM_I = IHotrolledparallel
        HD_I = IHotrolledparallel
        HP_I = IHotrolledparallel
        clsSectionIPE = IHotrolledparallel
        IPE = IHotrolledparallel
        HE = IHotrolledparallel
        I_Plastique = IHotrolledparallel
        H_Plastique = IHotrolledparallel
        IPN_I = IHotrolledDin
        INP_I = IHotrolledDin
        I = IHotrolledDin
        h_i_welded_section = IWelded
        I_Welded = IWelded
        I_Section_welded = IWelded
        Saldato_I = IWelded
        HWelded = IWelded
        tee = HotRolledTee
        T_section = HotRolledTee
        TSection = HotRolledTee
        T_section_roll = HotRolledTee
        T_SECTION_INVERTED = HotRolledTee
        l_shape = HotRolledAngle
        L_section = HotRolledAngle
        Angle = HotRolledAngle
        Angle_Section = HotRolledAngle
        L_PROFIEL = HotRolledAngle
        L_section_inv = HotRolledAngle
        LOpen = HotRolledAngle
        c_profile = UParallelHotRolled
        u_profile = UParallelHotRolled
        C_section = UParallelHotRolled
        CHANNEL = UParallelHotRolled
        ChannelSection = UParallelHotRolled
        U_Section = UParallelHotRolled
        ReversedChannelSection = UParallelHotRolled
        clsSectionUPE = UParallelHotRolled
        clsSectionPFC = UParallelHotRolled
        clsSectionUAP = UParallelHotRolled
        UPE = UParallelHotRolled
        UPN_I = UHotRolledDin
        clsSectionUPN = UHotRolledDin
        Unp = UHotRolledDin
        c_profile_welded = CWelded
        c_profile_cold_formed = UChannelColdFormed
        rectangular_hss = RHSHotRolled
        RectangularHSS = RHSHotRolled
        Rectangular_hollow_section = RHSHotRolled
        RettangolaTubolare = RHSHotRolled
        TubularRect = RHSHotRolled
        RHS = RHSHotRolled
        RHSCold = RHSColdFormed
        square_hss = SHSHotRolled
        SquareHSS = SHSHotRolled
        Square_hollow_section = SHSHotRolled
        SHS = SHSHotRolled
        SHSCold = SHSColdFormed
        tube_carre_mince = ColdFormedTube
        box_girder = BoxWelded
        Box = BoxWelded
        Fabricated_welded_square_jointed_section = BoxWelded
        Scatolato = BoxWelded
        ScatolatoSagomato = BoxWelded
        circular_hss = HotRolledTube
        CircularHSS = HotRolledTube
        circular_hollow_section = HotRolledTube
        CHS = HotRolledTube
        tube = HotRolledTube
        O_section = HotRolledTube
        Tube_rond = HotRolledTube
        TubolareCircolare = HotRolledTube
        TubularRound = HotRolledTube
        Tubular_section = HotRolledTube
        Tube_curve = HotRolledTube
        solid_bar = HotRolledRoundBar
        round_bar = HotRolledRoundBar
        Round = HotRolledRoundBar
        BarraTonda = HotRolledRoundBar
        solid_rectangle = HotRolledRectangleBar
        Rectangular_Bar = HotRolledRectangleBar
        RettangolaBarraPiena = HotRolledRectangleBar
        Flat = HotRolledRectangleBar
        Flat_Bar = HotRolledRectangleBar
        FLAT_SECTION = HotRolledRectangleBar
        FL_section = HotRolledRectangleBar
        solid_square = HotRolledRectangleBar
        Square_Bar = HotRolledRectangleBar
        Bar = HotRolledRectangleBar
        ' Lumber, Kerto GlueLam '''List of names for material and section shape types and section names
        '''To edit or add more go to frmSectionDatabase.txt
    End Enum

    Public Sub New()
        MyBase.New()
    End Sub

    '''
    ''' <summary>
    ''' Reads section data from file into a new instance of a section class
    ''' </summary>
    ''' <param name="eSType">Type of section e.g. concrete, steel, timber</param>
    ''' <param name="szGroup">Group of sections within type e.g. concrete, reinforced</param>
    ''' <param name="szSection">Specific instance within group e.g. size of steel section</param>
    ''' <param name="szReplacedBy">In the case that the specified section is not found for the specified group the section parameters 
    ''' are set to those of the standard section given in the file by the Replacement Section parameter encoded as Group; Section. 
    ''' If no group is specified, the section parameters are set to those specified in the file. 
    ''' The new section Group; Section is given in this variable for warning dialog generation by the calling procedure.  </param>
    ''' <remarks>This is a callable procedure used to read sections from JalmeTra files.
    ''' Used in modjigi.frmDrawingArea.AddObject
    ''' frmSectionDatabase.NewButton_Click </remarks>
    Public Sub New(ByVal eSType As frmSectionDatabase.MaterialTypes, ByVal szGroup As String, ByVal szSection As String, Optional ByRef szReplacedBy As String = "")
        MyBase.New()
        ' Loading happens here in the constructor. szReplacedBy is written only when the requested
        ' section is missing and the default section is used, so a caller can test it to raise a
        ' warning.
        ReadSectionFromFile(szGroup, eSType, szSection, szReplacedBy)
    End Sub
    ''' <summary>
    ''' Return or set face normal direction used in culling backfacing faces
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property FaceNormalDirection() As clsSectionExtrusion.FaceNormalDirections
        Get
            Return _eFaceNormalDirection
        End Get
        Set(ByVal value As clsSectionExtrusion.FaceNormalDirections)
            _eFaceNormalDirection = value
        End Set
    End Property
    ''' <summary>
    ''' Return or set culling mode to handle backfacing faces
    ''' </summary>
    Property CullingMode() As CullingModes
        Get
            Return _eCullingMode
        End Get
        Set(ByVal value As CullingModes)
            _eCullingMode = value
        End Set
    End Property
    Public Sub ReadSectionFromFile(ByVal szGroup As String, ByVal eMaterialType As frmSectionDatabase.MaterialTypes, ByVal szSection As String, ByRef szReplacedBy As String)
        MaterialType = eMaterialType

        Dim szPathFileName As String
        ' These user groups always read the roaming user file for their material, whatever
        ' eMaterialType is. Every other group reads the catalogue file chosen by material below.
        If szGroup = "User Circular Hollow Sections" Then
            szPathFileName = clsPaths.GetUserRoamingApplicationDataFolder & "UserSteelSections.txt"
        ElseIf szGroup = "C, Welded" Then
            szPathFileName = clsPaths.GetUserRoamingApplicationDataFolder & "UserSteelSections.txt"
        ElseIf szGroup = "I, Welded" Then
            szPathFileName = clsPaths.GetUserRoamingApplicationDataFolder & "UserSteelSections.txt"
        ElseIf szGroup = "Box, Welded" Then
            szPathFileName = clsPaths.GetUserRoamingApplicationDataFolder & "UserSteelSections.txt"
        ElseIf szGroup = "RHS, ColdFormed" Then
            szPathFileName = clsPaths.GetUserRoamingApplicationDataFolder & "UserSteelSections.txt"
        ElseIf szGroup = "User, Rectangular" Then
            szPathFileName = clsPaths.GetUserRoamingApplicationDataFolder & "UserConcreteSections.txt"
        ElseIf szGroup = "User, Raw" Or szGroup = "User, Dimensioned" Then
            szPathFileName = clsPaths.GetUserRoamingApplicationDataFolder & "UserTimberSections.txt"
        Else
            szPathFileName = JigiFileIO.clsPaths.GetResourcesPath

            If eMaterialType = FrmSectionDataBase.MaterialTypes.Steel Then
                szPathFileName = szPathFileName & "SteelSections.txt"
            End If

            If eMaterialType = FrmSectionDataBase.MaterialTypes.Timber Then
                szPathFileName = szPathFileName & "TimberSections.txt"
            End If

            If eMaterialType = FrmSectionDataBase.MaterialTypes.Concrete Then
                szPathFileName = szPathFileName & "ConcreteSections.txt"
            End If
        End If

        ''New section read from file path
        Dim oIniFile As New IniFile(szPathFileName)

        ''load data from file
        Dim szSectionData As String = ""
        szSectionData = oIniFile.GetString(szGroup, szSection, "")

        Dim szParameters As String = ""
        szParameters = oIniFile.GetString(szGroup, "Parameters", "")
        Dim szDataGroup As String = szGroup

        Dim aszData() As String
        ' A missing entry falls back to the group and name given under "Default section" in the
        ' same file, and that group's Parameters line replaces the one read above.
        If szSectionData = "" Then
            'no data found so set to default section
            Dim szReplacementGroup As String
            Dim szReplacementSection As String
            szReplacementGroup = oIniFile.GetString("Default section", "Group", "")
            szReplacementSection = oIniFile.GetString("Default section", "Name", "")
            szSectionData = oIniFile.GetString(szReplacementGroup, szReplacementSection, "")
            szParameters = oIniFile.GetString(szReplacementGroup, "Parameters", "")
            szDataGroup = szReplacementGroup
            szReplacedBy = szReplacementGroup & "; " & szReplacementSection
        End If
        ' If the default section is also missing, szParameters is empty as well, so nothing below
        ' runs.
        aszData = szSectionData.Split(CChar(","))

        ' Without a Parameters line no field, Name or Shape is set. A new instance then keeps
        ' Shape as Nothing.
        If szParameters <> "" Then
            ' Name and GroupName keep the requested values even when the data came from the
            ' default section; szReplacedBy carries the substitute.
            Name = szSection
            GroupName = szGroup

            'Interpret parameters
            Dim aszParams() As String = szParameters.Split(CChar(","))
            Dim nParamCount As Integer = aszParams.GetUpperBound(0)
            Dim nDataCount As Integer = aszData.GetUpperBound(0)


            ' Names and values pair by position, so the data line needs at least as many
            ' comma-separated numbers as there are parameter names. Fewer raises
            ' IndexOutOfRangeException, and a blank or non-numeric entry raises FormatException.
            ' Invariant culture makes "." the decimal mark on any locale. Example: Parameters "h,
            ' w, tw" with data "200, 100, 5.6" gives h = 200, w = 100, tw = 5.6.
            For i As Integer = 0 To aszParams.GetUpperBound(0)
                ' Lowercasing and trimming make names case- and space-insensitive. This lowercase
                ' form is also the key stored in Parameters.
                Dim szParamName As String = aszParams(i).ToLower.Trim
                Dim nParamValue As Double = Convert.ToDouble(aszData(i).Trim, System.Globalization.CultureInfo.InvariantCulture)
                ' A name not listed here sets no field but is still stored in Parameters.
                Select Case szParamName
                    Case "a" : Area = nParamValue
                    Case "alp" : Alpha = nParamValue
                    Case "ls" : Ls = nParamValue
                    Case "wpc" : Wpc = nParamValue
                    Case "wg" : Wg = nParamValue

                    Case "iz" : Iz = nParamValue
                    Case "iy" : Iy = nParamValue
                    ' The file key "ix" fills It.
                    Case "ix" : It = nParamValue

                    Case "wz" : Wz = nParamValue
                    Case "wy" : Wy = nParamValue
                    Case "wt" : Wt = nParamValue

                    Case "h" : h = nParamValue
                    Case "w" : w = nParamValue
                    Case "w2" : W2 = nParamValue

                    Case "g" : g = nParamValue
                    Case "tw" : tw = nParamValue
                    Case "tf" : tf = nParamValue
                    Case "ri" : ri = nParamValue
                    Case "ro" : ro = nParamValue
                    Case "ch" : ch = nParamValue
                    Case "wply" : WplY = nParamValue
                    Case "wplz" : WplZ = nParamValue
                    Case "epy" : epY = nParamValue
                    Case "eny" : enY = nParamValue
                    Case "enz" : enZ = nParamValue
                    Case "epz" : epZ = nParamValue
                End Select
                'Put to parameter list
                Me.SetParameterValue(szParamName, nParamValue)
            Next i 'data

            '''Set the none given variables to the other variables
            '''or too something in Autocad
            If w = 0 Then
                w = h
            End If
            If h = 0 Then
                h = w
            End If
            If tw = 0 Then
                tw = w
            End If
            If ch = 0 Then
                ' After loading, ch is never zero.
                ch = 0.01
            End If
            If tf = 0 Then
                tf = h
            End If


            'Create section shape based on parameters
            Dim oSectionProfile As New clsShape
            ' The shape gets the same Collection object, not a copy, so later SetParameterValue
            ' calls show through the shape's Parameters.
            oSectionProfile.Parameters = Parameters
            ' A group without a ShapeFile key passes an empty string.
            oSectionProfile.ReadShapeFromFile(oIniFile.GetString(szDataGroup, "ShapeFile", ""))


            ''Steel section types
            Dim sszSectionType As String = oIniFile.GetString(szDataGroup, "SectionType", "")

            ''Convert string description to section type
            If sszSectionType <> "" Then SectionType = CType(System.Enum.Parse(GetType(SectionTypes), sszSectionType), SectionTypes)

            Shape = oSectionProfile
            oSectionProfile = Nothing
        End If
        oIniFile = Nothing
    End Sub
    ''' <summary>
    ''' Get the value of a parameter from the section parameter collection
    ''' </summary>
    ''' <param name="szParameterName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetParameterValue(ByVal szParameterName As String) As Double
        ' A missing name returns 0, which cannot be told apart from a stored zero. Collection keys
        ' compare case-insensitively.
        Dim nValue As Double = 0
        If Me.Parameters.Contains(szParameterName) Then
            nValue = CDbl(Me.Parameters(szParameterName).Value)
        End If
        Return nValue
    End Function
    ''' <summary>
    ''' Get the value of a parameter from the section parameter collection
    ''' </summary>
    ''' <param name="szParameterName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDescriptionValue(ByVal szParameterName As String) As Double
        Dim nValue As Double = 0
        If Me.Parameters.Contains(szParameterName) Then
            ' Description is converted with CDbl, so a non-numeric description throws
            ' InvalidCastException.
            nValue = CDbl(Me.Parameters(szParameterName).Description)
        End If
        Return nValue
    End Function
    ''' <summary>
    ''' Set the value of a parameter from the section parameter collection; add the parameter if it is not already in the collection
    ''' </summary>
    ''' <param name="szParameterName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Sub SetParameterValue(ByVal szParameterName As String, ByVal nParameterValue As Double)
        ' Keys are the parameter names, so each name is held only once.
        If Me.Parameters.Contains(szParameterName) Then
            Me.Parameters(szParameterName).Value = nParameterValue
        Else
            Dim oParameter As New clsParameter(szParameterName, nParameterValue)
            Me.Parameters.Add(oParameter, szParameterName)
        End If
    End Sub
End Class
