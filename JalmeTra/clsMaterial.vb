Imports BrimevioFileIO

''' <summary>
''' Design properties of one material. They are filled from the matching section of Materials.txt,
''' and any value not given in the file stays 0.
''' </summary>
Public Class clsMaterial
    '****************************************************************************************************
    'Declarations
    '****************************************************************************************************
    Private _colParameters As New Collection
    ''' <summary>
    ''' Starts at 0, which is MaterialTypes.Steel, so an object made with the empty constructor
    ''' reports Steel until MaterialType is set or ReadFromLibrary runs.
    ''' </summary>
    Private _eMaterialType As MaterialTypes
    Private _eMaterialSubType As MaterialTypes
    ''' <summary>
    ''' Stays "" until ReadFromLibrary finds an entry. A later load whose entry is missing keeps the
    ''' earlier name.
    ''' </summary>
    Private _szName As String = ""
    ''' <summary>
    ''' Opaque mid grey until a caller sets another colour.
    ''' </summary>
    Private _oColor As Color = Color.FromArgb(255, 150, 150, 150)

    ''' <summary>
    ''' Each of these fields is written only by its property or, during ReadFromLibrary, by the
    ''' matching lowercased key, for example "fctm" fills _nfctm. A key that is absent from the file
    ''' leaves the field as it was, so a second load keeps values the new entry does not list.
    ''' </summary>
    Private _nRe As Double = 0
    Private _nRm As Double = 0
    Private _nfck As Double = 0
    Private _nfctm As Double = 0
    Private _nfctk As Double = 0
    Private _nfckcube As Double = 0
    Private _nG As Double = 0
    Private _nNu As Double = 0
    Private _nE As Double = 0
    Private _nE005 As Double = 0
    Private _nEb As Double = 0
    Private _nEact As Double = 0
    Private _nEtct As Double = 0
    Private _nG005 As Double = 0
    Private _nRho As Double = 0
    Private _nEcu3 As Double = 0
    Private _nfbE As Double = 0
    Private _nfbF As Double = 0
    Private _nfat As Double = 0
    Private _nfttE As Double = 0
    Private _nfttF As Double = 0
    Private _nfac As Double = 0
    Private _nftcE As Double = 0
    Private _nftcF As Double = 0
    Private _nfsE As Double = 0
    Private _nfsF As Double = 0
    Private _ns As Double = 0

    ''' <summary>
    ''' Filled from the "slabthickness" key. It is not a computed value.
    ''' </summary>
    Private _nSlabThickness As Double = 0

    '****************************************************************************************************
    'Public structures
    '****************************************************************************************************
    Public Enum MaterialTypes
        ''' <summary>
        ''' Without explicit values these number from 0, so Steel = 0, Timber = 1, Concrete = 2 and
        ''' ReinforcementSteel = 3.
        ''' </summary>
        Steel
        Timber
        Concrete
        ReinforcementSteel
        ''' <summary>
        ''' Each alias below has the same numeric value as its target, so, for example,
        ''' MaterialTypes.Rebar and MaterialTypes.clsMaterialRebar both equal 3 and match every Case
        ''' written for ReinforcementSteel.
        ''' </summary>
        Rebar = ReinforcementSteel
        Reinforcing = ReinforcementSteel
        clsMaterialRebar = ReinforcementSteel
        clsMaterialConcrete = Concrete
        hsc_steel = Steel
        hsc_timber = Timber
        ''' <summary>
        ''' No section name is mapped for -1, so GetMaterialTypeName returns "" for it.
        ''' </summary>
        Undefined = -1
    End Enum
    Public Enum MaterialSubTypes
        ''' <summary>
        ''' Numbered from 0 in declaration order: Steel to Aluminium are 0 to 2, Concrete to Siporex
        ''' are 3 to 5, and Solid to LVL are 6 to 14. Each alias takes the value of the name it is
        ''' set to.
        ''' </summary>
        Steel
        Austenic
        Aluminium

        Concrete
        Lightweight
        Siporex

        Solid
        GlueLaminated
        Plywood
        Particleboard
        HardFibreboard
        MediumFibreboard
        MDF
        OSB
        LVL
        ' Aliases; in this order ToString (timber report) gives the names above.
        FibreboardMedium = MediumFibreboard
        FibreboardHard = HardFibreboard
        SolidTimber = Solid
        GlulamTimber = GlueLaminated
    End Enum

    '****************************************************************************************************
    'Variables
    '****************************************************************************************************
    Public Shared MaterialTypeNames() As Integer = {573, 574, 575, 576}

    '****************************************************************************************************
    'Constructors
    '****************************************************************************************************
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Loads the named material at once. If the file or entry is missing, only MaterialType is set
    ''' and every value stays at its default.
    ''' </summary>
    Sub New(ByVal eMaterialType As MaterialTypes, ByVal szMaterialName As String)
        ' Everything is delegated to ReadFromLibrary, which records the type before it touches the
        ' file.
        ReadFromLibrary(eMaterialType, szMaterialName)
    End Sub

    '****************************************************************************************************
    'Properties
    '****************************************************************************************************
    Public Property Parameters() As Collection
        Get
            Return _colParameters
        End Get
        Set(ByVal Value As Collection)
            ' Replaces the whole collection. Later SetParameterValue and GetParameterValue calls
            ' work on the new one, and ReadFromLibrary adds to it without clearing it first.
            _colParameters = Value
        End Set
    End Property
    ''' <summary>
    ''' The returned text is the section name looked up in Materials.txt, so it must match the
    ''' header there exactly. Any value not listed gives an empty string.
    ''' </summary>
    Public Shared Function GetMaterialTypeName(ByVal eMaterialType As MaterialTypes) As String
        Dim szResult As String = ""

        ' Aliases reach the same cases through their shared values. For example,
        ' GetMaterialTypeName(MaterialTypes.Rebar) returns "Reinforcement steel" because Rebar
        ' equals ReinforcementSteel.
        Select Case eMaterialType
            Case MaterialTypes.Steel : szResult = "Structural steel"
            Case MaterialTypes.Concrete : szResult = "Concrete"
            Case MaterialTypes.ReinforcementSteel : szResult = "Reinforcement steel"
            Case MaterialTypes.Timber : szResult = "Timber"
        End Select

        Return szResult
    End Function
    Public Property MaterialType() As MaterialTypes
        Get
            Return _eMaterialType
        End Get
        Set(ByVal Value As MaterialTypes)
            _eMaterialType = Value
        End Set
    End Property
    Public Property MaterialSubType() As MaterialSubTypes
        Get
            Return _eMaterialSubType
        End Get
        Set(ByVal Value As MaterialSubTypes)
            _eMaterialSubType = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return _szName
        End Get
        Set(ByVal Value As String)
            _szName = Value
        End Set
    End Property
    Public Property Color() As Color
        Get
            Return _oColor
        End Get
        Set(ByVal aValue As Color)
            _oColor = aValue
        End Set
    End Property

    ''' <summary>
    ''' Like every numeric property below, this only reads or writes its field, with no range or
    ''' sign check. ReadFromLibrary writes the fields directly, so no setter code runs during a
    ''' load.
    ''' </summary>
    Public Property Re() As Double
        Get
            Return _nRe
        End Get
        Set(ByVal Value As Double)
            _nRe = Value
        End Set
    End Property
    Public Property Rm() As Double
        Get
            Return _nRm
        End Get
        Set(ByVal Value As Double)
            _nRm = Value
        End Set
    End Property
    Public Property fck() As Double
        Get
            Return _nfck
        End Get
        Set(ByVal Value As Double)
            _nfck = Value
        End Set
    End Property
    Public Property fctm() As Double
        Get
            Return _nfctm
        End Get
        Set(ByVal Value As Double)
            _nfctm = Value
        End Set
    End Property
    Public Property fctk() As Double
        Get
            Return _nfctk
        End Get
        Set(ByVal Value As Double)
            _nfctk = Value
        End Set
    End Property
    Public Property fckcube() As Double
        Get
            Return _nfckcube
        End Get
        Set(ByVal Value As Double)
            _nfckcube = Value
        End Set
    End Property
    Public Property G() As Double
        Get
            Return _nG
        End Get
        Set(ByVal Value As Double)
            _nG = Value
        End Set
    End Property
    Public Property Nu() As Double
        Get
            Return _nNu
        End Get
        Set(ByVal Value As Double)
            _nNu = Value
        End Set
    End Property
    Public Property E() As Double
        Get
            Return _nE
        End Get
        Set(ByVal Value As Double)
            _nE = Value
        End Set
    End Property
    Public Property E005() As Double
        Get
            Return _nE005
        End Get
        Set(ByVal Value As Double)
            _nE005 = Value
        End Set
    End Property
    Public Property Eb() As Double
        Get
            Return _nEb
        End Get
        Set(ByVal Value As Double)
            _nEb = Value
        End Set
    End Property
    Public Property Eact() As Double
        Get
            Return _nEact
        End Get
        Set(ByVal Value As Double)
            _nEact = Value
        End Set
    End Property

    Public Property Etct() As Double
        Get
            Return _nEtct
        End Get
        Set(ByVal Value As Double)
            _nEtct = Value
        End Set
    End Property
    Public Property G005() As Double
        Get
            Return _nG005
        End Get
        Set(ByVal Value As Double)
            _nG005 = Value
        End Set
    End Property
    Public Property Rho() As Double
        Get
            Return _nRho
        End Get
        Set(ByVal Value As Double)
            _nRho = Value
        End Set
    End Property
    Public Property Ecu3() As Double
        Get
            Return _nEcu3
        End Get
        Set(ByVal Value As Double)
            _nEcu3 = Value
        End Set
    End Property
    Public Property fbE() As Double
        Get
            Return _nfbE
        End Get
        Set(ByVal Value As Double)
            _nfbE = Value
        End Set
    End Property
    Public Property fbF() As Double
        Get
            Return _nfbF
        End Get
        Set(ByVal Value As Double)
            _nfbF = Value
        End Set
    End Property
    Public Property fat() As Double
        Get
            Return _nfat
        End Get
        Set(ByVal Value As Double)
            _nfat = Value
        End Set
    End Property
    Public Property fttE() As Double
        Get
            Return _nfttE
        End Get
        Set(ByVal Value As Double)
            _nfttE = Value
        End Set
    End Property
    Public Property fttF() As Double
        Get
            Return _nfttF
        End Get
        Set(ByVal Value As Double)
            _nfttF = Value
        End Set
    End Property
    Public Property fac() As Double
        Get
            Return _nfac
        End Get
        Set(ByVal Value As Double)
            _nfac = Value
        End Set
    End Property
    Public Property ftcE() As Double
        Get
            Return _nftcE
        End Get
        Set(ByVal Value As Double)
            _nftcE = Value
        End Set
    End Property
    Public Property ftcF() As Double
        Get
            Return _nftcF
        End Get
        Set(ByVal Value As Double)
            _nftcF = Value
        End Set
    End Property
    Public Property fsE() As Double
        Get
            Return _nfsE
        End Get
        Set(ByVal Value As Double)
            _nfsE = Value
        End Set
    End Property
    Public Property fsF() As Double
        Get
            Return _nfsF
        End Get
        Set(ByVal Value As Double)
            _nfsF = Value
        End Set
    End Property
    Public Property s() As Double
        Get
            Return _ns
        End Get
        Set(ByVal Value As Double)
            _ns = Value
        End Set
    End Property

    Public Property SlabThickness() As Double
        Get
            Return _nSlabThickness
        End Get
        Set(ByVal aValue As Double)
            _nSlabThickness = aValue
        End Set
    End Property

    '****************************************************************************************************
    'Methods
    '****************************************************************************************************
    Public Sub ReadFromLibrary(ByVal eMaterialType As MaterialTypes, ByVal szName As String)
        ' Set before the file check, so the type is recorded even when nothing else can be read.
        MaterialType = eMaterialType

        ' The resources path is joined to the file name by plain concatenation, so it must already
        ' end with a directory separator.
        Dim szResourcesPath As String = clsPaths.GetResourcesPath
        Dim szMaterialsFile As String = szResourcesPath & "Materials.txt"
        ' A missing file is not an error here. The object just keeps its defaults.
        If System.IO.File.Exists(szMaterialsFile) = True Then
            Dim oIniFile As New IniFile(szMaterialsFile)

            ' The section is picked from the type, for example Steel reads the "Structural steel"
            ' section.
            Dim szSection As String = GetMaterialTypeName(eMaterialType)
            ' The entry is a comma-separated list of numbers. Its position in the list matches the
            ' names on the section's Parameters line.
            Dim szValues As String = oIniFile.GetString(szSection, szName, "")

            ' An empty result means the name is not in that section. In that case the name, the
            ' fields and the collection are all left untouched.
            If szValues <> "" Then
                ' Name is taken only once an entry for it exists.
                _szName = szName

                ' Values are split only on commas, so a decimal comma inside a value would split
                ' it into two items.
                Dim arrValues() As String = szValues.Split(",")

                ' Both header lines come from the same section as the entry, so every material in
                ' a section shares one list of parameter names.
                Dim szParameters As String = oIniFile.GetString(szSection, "Parameters", "")
                Dim szDescriptions As String = oIniFile.GetString(szSection, "Descriptions", "")

                ' Without both header lines no value is applied, even though the entry was found.
                If szParameters <> "" And szDescriptions <> "" Then
                    Dim arrParameters() As String = szParameters.Split(",")
                    Dim arrDescriptions() As String = szDescriptions.Split(",")

                    ' The Parameters line may be longer or shorter than the entry, but the
                    ' Descriptions line must have exactly as many items as the entry. If it does
                    ' not, nothing is applied and G is not derived.
                    Dim dbMaximumParameterIndex As Integer = arrParameters.GetUpperBound(0)
                    Dim nMaximumValueIndex As Integer = arrValues.GetUpperBound(0)
                    If arrDescriptions.GetUpperBound(0) = arrValues.GetUpperBound(0) Then

                        ' The loop stops at the shorter of the two lists. For example, 5 parameter
                        ' names against 4 values and 4 descriptions processes indices 0 to 3 only.
                        For dbIndex As Integer = 0 To Math.Min(dbMaximumParameterIndex, nMaximumValueIndex)
                            ' Names are lowercased and trimmed, so "Fck" and " fck" in the file
                            ' both reach the fck field.
                            Dim szParameter As String = arrParameters(dbIndex).ToLower.Trim
                            Dim szDescription As String = arrDescriptions(dbIndex).Trim
                            ' Invariant culture makes "0.3" parse as 0.3 whatever the machine's
                            ' regional settings are. An empty or non-numeric item throws
                            ' FormatException out of this method, and items before it in the loop
                            ' have already been applied.
                            Dim nValue As Double = Convert.ToDouble(arrValues(dbIndex).Trim, Globalization.CultureInfo.InvariantCulture)

                            Select Case szParameter
                                Case "rho" : _nRho = nValue
                                Case "re" : _nRe = nValue
                                Case "rm" : _nRm = nValue
                                Case "fck" : _nfck = nValue
                                Case "fckcube" : _nfckcube = nValue
                                Case "e" : _nE = nValue
                                Case "e005" : _nE005 = nValue
                                Case "eb" : _nEb = nValue
                                Case "eact" : _nEact = nValue
                                Case "etct" : _nEtct = nValue
                                Case "g005" : _nG005 = nValue
                                Case "g" : _nG = nValue
                                Case "nu" : _nNu = nValue
                                Case "ecu3" : _nEcu3 = nValue
                                Case "fbe" : _nfbE = nValue
                                Case "fbf" : _nfbF = nValue
                                Case "fat" : _nfat = nValue
                                Case "ftte" : _nfttE = nValue
                                Case "fttf" : _nfttF = nValue
                                Case "fac" : _nfac = nValue
                                Case "ftce" : _nftcE = nValue
                                Case "ftcf" : _nftcF = nValue
                                Case "fse" : _nfsE = nValue
                                Case "fsf" : _nfsF = nValue
                                Case "s" : _ns = nValue
                                Case "fctm" : _nfctm = nValue
                                Case "fctk" : _nfctk = nValue
                                Case "slabthickness" : _nSlabThickness = nValue
                                ' The type value is a numeric code whose meaning depends on the
                                ' material type. A code outside the listed range leaves
                                ' MaterialSubType unchanged.
                                Case "type"
                                    ' This uses the type stored at the top of ReadFromLibrary, so
                                    ' the same code number means different subtypes in different
                                    ' sections.
                                    Select Case MaterialType
                                        Case MaterialTypes.Concrete
                                            ' For example, a type value of 2 in the Concrete
                                            ' section selects Lightweight.
                                            Select Case nValue
                                                Case "1" : MaterialSubType = MaterialSubTypes.Concrete
                                                Case "2" : MaterialSubType = MaterialSubTypes.Lightweight
                                                Case "3" : MaterialSubType = MaterialSubTypes.Siporex
                                            End Select
                                        Case MaterialTypes.Steel
                                            Select Case nValue
                                                Case "1" : MaterialSubType = MaterialSubTypes.Steel
                                                Case "2" : MaterialSubType = MaterialSubTypes.Austenic
                                                Case "3" : MaterialSubType = MaterialSubTypes.Aluminium
                                            End Select
                                        ' Only code 1 is recognised here, and it gives the same
                                        ' Steel subtype that code 1 gives for structural steel.
                                        Case MaterialTypes.ReinforcementSteel
                                            Select Case nValue
                                                Case "1" : MaterialSubType = MaterialSubTypes.Steel
                                            End Select
                                        Case MaterialTypes.Timber
                                            ' Codes 1 to 9 follow the declaration order of the
                                            ' timber names in MaterialSubTypes, from Solid to LVL.
                                            Select Case nValue
                                                Case "1" : MaterialSubType = MaterialSubTypes.Solid
                                                Case "2" : MaterialSubType = MaterialSubTypes.GlueLaminated
                                                Case "3" : MaterialSubType = MaterialSubTypes.Plywood
                                                Case "4" : MaterialSubType = MaterialSubTypes.Particleboard
                                                Case "5" : MaterialSubType = MaterialSubTypes.HardFibreboard
                                                Case "6" : MaterialSubType = MaterialSubTypes.MediumFibreboard
                                                Case "7" : MaterialSubType = MaterialSubTypes.MDF
                                                Case "8" : MaterialSubType = MaterialSubTypes.OSB
                                                Case "9" : MaterialSubType = MaterialSubTypes.LVL
                                            End Select
                                    End Select
                            End Select

                            ' Every parameter is also kept in the Parameters collection under its
                            ' lowercased name, including names the Select Case does not know.
                            SetParameterValue(szParameter, nValue, szDescription)
                        Next

                        ' Shear modulus is derived only when the file gives no g, as G = E / (2(1
                        ' + nu)). For example, E = 210000 and nu = 0.3 give 210000 / 2.6, about
                        ' 80769.
                        If G = 0 Then
                            ' The check reads the field after the loop, so a g of 0 written in the
                            ' file also triggers the derivation, while a nonzero G left from an
                            ' earlier load blocks it. With neither E nor nu given, the result is 0
                            ' / 2 = 0.
                            _nG = _nE / (2 + 2 * _nNu)
                        End If
                    End If
                End If
            End If
        End If

    End Sub
    Public Function GetParameterValue(ByVal szParameterName As String) As Double
        ' Returns 0 when the name was never stored, which cannot be told apart from a stored 0.
        ' Collection keys are matched without regard to case.
        GetParameterValue = 0

        If _colParameters.Contains(szParameterName) Then
            ' The item is read through late binding, so any object placed in a collection given to
            ' the Parameters setter must expose a Value member.
            GetParameterValue = _colParameters.Item(szParameterName).Value
        End If
    End Function
    Public Function GetDescriptionValue(ByVal szParameterName As String) As String
        GetDescriptionValue = ""

        If _colParameters.Contains(szParameterName) Then
            ' Like GetParameterValue, this returns "" both for an unknown name and for a stored
            ' empty description.
            GetDescriptionValue = _colParameters.Item(szParameterName).Description
        End If
    End Function
    ''' <summary>
    ''' ReadFromLibrary calls this for each processed item with the lowercased name. Callers may use
    ''' any case, because lookups ignore it.
    ''' </summary>
    Public Sub SetParameterValue(ByVal szParameterName As String, ByVal nParameterValue As Double, ByVal nParameterDecription As String)
        ' The first call for a name adds a clsParameter keyed by that name. Later calls overwrite
        ' that entry in place, so there is at most one entry per name.
        If _colParameters.Contains(szParameterName) = True Then
            _colParameters.Item(szParameterName).Value = nParameterValue
            _colParameters.Item(szParameterName).Description = nParameterDecription
        Else
            ' The constructor sets Name and Value, and Description is assigned afterwards, so Name
            ' always equals the key the item is stored under.
            Dim oParameter As New clsParameter(szParameterName, nParameterValue)
            oParameter.Description = nParameterDecription
            _colParameters.Add(oParameter, szParameterName)
        End If
    End Sub
    ''' <summary>
    ''' Lists the entry names in the section for this material type, in file order. Unlike
    ''' ReadFromLibrary, this opens the file without checking it exists, so a missing file makes
    ''' StreamReader throw.
    ''' </summary>
    Public Shared Function GetAvailableMaterials(ByVal eMaterialType As MaterialTypes) As String()
        ' This section name is the same one ReadFromLibrary uses, so the names returned here can
        ' be passed straight to it as szName.
        Dim szMaterialType As String = GetMaterialTypeName(eMaterialType)

        Dim szResourcesPath As String = clsPaths.GetResourcesPath
        Dim szMaterialsFile As String = szResourcesPath & "Materials.txt"

        Dim arrResults As New ArrayList

        ' The Using block closes the reader even when reading throws.
        Using oStreamReader As New System.IO.StreamReader(szMaterialsFile)
            Dim szLine As String
            Do
                ' Skips lines until the trimmed text is exactly "[Section name]", with matching
                ' case. If no header matches, the loop stops at end of file, the second loop reads
                ' one empty line and stops, and the result is Nothing.
                szLine = If(oStreamReader.ReadLine, "").Trim
            Loop Until szLine = "[" & szMaterialType & "]" Or oStreamReader.EndOfStream = True
            Do
                ' At end of stream ReadLine gives Nothing, which is replaced by "" so that Trim
                ' and the checks below still work.
                szLine = If(oStreamReader.ReadLine, "").Trim

                ' The Parameters and Descriptions lines share the section with the materials but
                ' are not material names.
                If szLine <> "" AndAlso (szLine.ToLower.StartsWith("parameters") Or szLine.ToLower.StartsWith("descriptions")) = False Then
                    ' Lines with no "=" split into a single item and are ignored, so stray text in
                    ' the section is not listed.
                    Dim arrValues() As String = szLine.Split("=")
                    ' Only lines with exactly one "=" count. A name whose line has a second "=" is
                    ' left out.
                    If arrValues.GetUpperBound(0) = 1 Then
                        Dim szMaterialName As String = arrValues(0).Trim
                        arrResults.Add(szMaterialName)
                    End If
                End If
            Loop Until szLine.StartsWith("[") Or oStreamReader.EndOfStream = True
        End Using

        ' When no names are found the result is Nothing, not an empty array, so callers must check
        ' for Nothing.
        Dim arrMaterialNames() As String = Nothing
        If arrResults.Count > 0 Then
            ' An upper bound of Count - 1 gives an array of exactly Count names, in file order.
            ReDim arrMaterialNames(arrResults.Count - 1)

            For dbIndex As Integer = 0 To arrResults.Count - 1
                arrMaterialNames(dbIndex) = arrResults(dbIndex)
            Next
        End If
        arrResults = Nothing

        Return arrMaterialNames
    End Function

End Class
