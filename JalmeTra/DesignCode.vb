' Holds a structural model's design settings and builds its load cases and load combinations from
' them. The settings are the national annex, the reliability class, and the partial factors for
' steel, concrete, timber and soil. RefreshCases first calls SetKFIFactor, then refills LoadCases
' with a fixed set of cases for the chosen annex, taking texts from oLanguage.
' RefreshLoadCombinations reads LoadList to flag which cases are in use and rebuilds
' LoadCombinations from them, using KFI or gammayd, so it has to run after RefreshCases whenever
' the annex or reliability class changes. SetDefaultGammaFactors resets the material factors for
' the annex on its own, and the lookup helpers map case types and names back to entries of
' LoadCases.
Partial Public Class DesignCode

    ''' <summary>
    ''' Shared arrays belong to the type, not to an instance, so changing an element here changes it
    ''' for every DesignCode object.
    ''' </summary>
    Public Shared LoadDurationClassNames As Integer() = {398, 399, 400, 401, 402}
    Public Shared TimberServiceClassNames As Integer() = {404, 405, 406}

    Public Code As Codes = Codes.Eurocode

    Public oLanguage As LanguageDataBase
    ''' <summary>
    ''' These arrays are declared without a size and stay Nothing until something assigns them.
    ''' </summary>
    Public MaximumGlobalAbsoluteDeformations() As Double
    Public MaxFxReaction() As Double
    Public MaxFyReaction() As Double
    Public MaxFzReaction() As Double
    Public MaxMxReaction() As Double
    Public MaxMyReaction() As Double
    Public MaxMzReaction() As Double
    Public NationalAnnexNames() As Integer = {952, 951, 988}
    Public UseWeakSprings As Boolean = False
    Public GeometryTolerance As Double = 0.05
    Public NationalAnnex As NationalAnnexes = NationalAnnexes.General
    Public ReliabilityClass As ReliabilityClasses = ReliabilityClasses.RC2

    ''' <summary>
    ''' These start values equal the General branch of SetDefaultGammaFactors, and NationalAnnex
    ''' also starts as General, so a new instance already holds General factors without calling that
    ''' method.
    ''' </summary>
    Public SteelGammaMZero As Double = 1.0
    Public SteelGammaMOne As Double = 1.0
    Public SteelGammaMtWO As Double = 1.25
    Public SteelGammaMFive As Double = 1.0

    Public GammaConcrete As Double = 1.5
    Public GammaReinforcement As Double = 1.15

    Public TimberGammaMSolid As Double = 1.3
    Public Property TimberGammaMGlue As Double = 1.25
    Public Property TimberGammaMPlywood As Double = 1.2
    Public Property TimberGammaMParticleBoard As Double = 1.3
    Public Property TimberGammaMFibreBoardHard As Double = 1.3
    Public Property TimberGammaMFibreBoardMedium As Double = 1.3
    Public Property TimberGammaMMDF As Double = 1.3
    Public Property TimberGammaMConnections As Double = 1.3
    Public Property TimberGammaMPunchedMetalPlate As Double = 1.25
    Public Property TimberGammaMPunchedMetalTimber As Double = 1.25

    Public Property GeoGammaRv As Double = 1.4
    Public Property GeoGammaRh As Double = 1.1

    ''' <summary>
    ''' Has no initializer, so it reads 0 until SetKFIFactor runs with the Finland or General annex;
    ''' the Sweden branch never writes it.
    ''' </summary>
    Public Property KFI As Double ' Reliability factor
    ''' <summary>
    ''' Written only by the Sweden branch of SetKFIFactor; RefreshLoadCombinations uses it in place
    ''' of KFI for that annex.
    ''' </summary>
    Public Property gammayd As Double ' Strength material factor

    Public ValuesAreValid As Boolean = False

    ''' <summary>
    ''' Finland maps RC1, RC2 and RC3 to KFI 0.9, 1 and 1.1, General fixes KFI at 1 whatever the
    ''' class, and Sweden maps the same classes to gammayd 0.83, 0.91 and 1. Any other annex or
    ''' class value leaves both factors as they were. For example, Finland with RC3 gives a 6.10b
    ''' dead-load factor of 1.15 × 1.1 = 1.265 in RefreshLoadCombinations.
    ''' </summary>
    Private Sub SetKFIFactor()
        Select Case NationalAnnex

            Case DesignCode.NationalAnnexes.Finland

                Select Case ReliabilityClass
                    Case ReliabilityClasses.RC1
                        KFI = 0.9
                    Case ReliabilityClasses.RC2
                        KFI = 1
                    Case ReliabilityClasses.RC3
                        KFI = 1.1
                End Select
            Case DesignCode.NationalAnnexes.General

                KFI = 1

            Case DesignCode.NationalAnnexes.Sweden

                Select Case ReliabilityClass
                    Case ReliabilityClasses.RC1
                        gammayd = 0.83
                    Case ReliabilityClasses.RC2
                        gammayd = 0.91
                    Case ReliabilityClasses.RC3
                        gammayd = 1
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Overwrites any user-edited factors with the annex defaults. Concrete, reinforcement and the
    ''' three steel factors are the same for all three annexes. Finland and Sweden raise solid
    ''' timber to 1.4 and GeoGammaRv to 1.55, lower most board and connection factors to 1.25 and
    ''' the punched metal plate to 1.1, and differ from each other only in TimberGammaMGlue (1.25
    ''' against 1.2). An annex value outside the three cases changes nothing.
    ''' </summary>
    Public Sub SetDefaultGammaFactors()
        Select Case NationalAnnex
            Case DesignCode.NationalAnnexes.General
                GammaConcrete = 1.5
                GammaReinforcement = 1.15
                SteelGammaMZero = 1.0
                SteelGammaMOne = 1.0
                SteelGammaMtWO = 1.25
                TimberGammaMSolid = 1.3
                TimberGammaMGlue = 1.25
                TimberGammaMPlywood = 1.2
                TimberGammaMParticleBoard = 1.3
                TimberGammaMFibreBoardHard = 1.3
                TimberGammaMFibreBoardMedium = 1.3
                TimberGammaMMDF = 1.3
                TimberGammaMConnections = 1.3
                TimberGammaMPunchedMetalPlate = 1.25
                TimberGammaMPunchedMetalTimber = 1.25
                GeoGammaRv = 1.4
                GeoGammaRh = 1.1

            Case DesignCode.NationalAnnexes.Finland
                GammaConcrete = 1.5
                GammaReinforcement = 1.15
                SteelGammaMZero = 1.0
                SteelGammaMOne = 1.0
                SteelGammaMtWO = 1.25

                TimberGammaMSolid = 1.4
                TimberGammaMGlue = 1.25
                TimberGammaMPlywood = 1.2
                TimberGammaMParticleBoard = 1.25
                TimberGammaMFibreBoardHard = 1.25
                TimberGammaMFibreBoardMedium = 1.25
                TimberGammaMMDF = 1.25
                TimberGammaMConnections = 1.25
                TimberGammaMPunchedMetalPlate = 1.1
                TimberGammaMPunchedMetalTimber = 1.25

                GeoGammaRv = 1.55
                GeoGammaRh = 1.1

            Case DesignCode.NationalAnnexes.Sweden
                GammaConcrete = 1.5
                GammaReinforcement = 1.15
                SteelGammaMZero = 1.0
                SteelGammaMOne = 1.0
                SteelGammaMtWO = 1.25

                TimberGammaMSolid = 1.4
                TimberGammaMGlue = 1.2
                TimberGammaMPlywood = 1.2
                TimberGammaMParticleBoard = 1.25
                TimberGammaMFibreBoardHard = 1.25
                TimberGammaMFibreBoardMedium = 1.25
                TimberGammaMMDF = 1.25
                TimberGammaMConnections = 1.25
                TimberGammaMPunchedMetalPlate = 1.1
                TimberGammaMPunchedMetalTimber = 1.25
                GeoGammaRv = 1.55
                GeoGammaRh = 1.1
        End Select
    End Sub

    ''' <summary>
    ''' RefreshCases fills this with Nr values 1, 2, 3... in list order, and each combination stores
    ''' its factors in this same order.
    ''' </summary>
    Property LoadCases As New List(Of clsLoadCase)
    Property LoadCombinations As New List(Of clsLoadCombination)
    ''' <summary>
    ''' May be Nothing; RefreshLoadCombinations then marks no case as in use and builds no
    ''' combinations.
    ''' </summary>
    Public LoadList As List(Of clsUILoad)
    ''' <summary>
    ''' Parallel to LoadCases by index. AddLoadCombination reads it with LoadCases indices, so it
    ''' must be rebuilt by RefreshLoadCombinations whenever LoadCases changes length.
    ''' </summary>
    Public LoadsInUse() As Boolean
    Public StoredWindLoadCombinations As New List(Of clsLoadCombination)

    ''' <summary>
    ''' Returns a new list holding the same case objects: adding or removing entries in the result
    ''' leaves LoadCases alone, but editing an entry edits the shared case.
    ''' </summary>
    Public Function GetLoadCases() As List(Of clsLoadCase)
        Dim oList As New List(Of clsLoadCase)
        For Each oLoadCase In Me.LoadCases
            oList.Add(oLoadCase)
        Next
        Return oList
    End Function

    Public Function GetLoadCasesString() As String()

        ' With an empty LoadCases this declares an array with upper bound -1, which is a valid
        ' zero-length array; entry i names LoadCases(i).
        Dim oList(Me.LoadCases.Count - 1) As String
        Dim i As Integer = 0
        For Each oLoadCase In Me.LoadCases
            oList(i) = oLoadCase.Name
            i = i + 1
        Next
        Return oList
    End Function

    ''' <summary>
    ''' Returns the current case whose Type equals OldCaseType. If none matches, a snow category
    ''' missing from this annex falls back to a lower one: SnowCat3 goes to SnowCat2 if present,
    ''' else to SnowCat1, and SnowCat2 goes to SnowCat1. For example, the General annex has only
    ''' SnowCat1, so asking for SnowCat3 returns it, while Finland returns its SnowCat2. Anything
    ''' still unmatched gets the first case, so LoadCases must then be non-empty.
    ''' </summary>
    Public Function GiveNewLoadCorrespondingLoadCase(ByVal OldCaseType As clsLoadCase.Casetype) As clsLoadCase
        Dim oLoadCase As clsLoadCase
        Dim oSnowCatA As clsLoadCase
        Dim oSnowCatB As clsLoadCase

        For Each oLoadCase In Me.LoadCases

            If oLoadCase.Type = OldCaseType Then
                ' There is no Exit For, so a later match overwrites an earlier one and the last
                ' matching entry wins.
                GiveNewLoadCorrespondingLoadCase = oLoadCase
            End If

        Next

        ' The function name serves as the result variable and starts as Nothing, which is what
        ' this test detects.
        If GiveNewLoadCorrespondingLoadCase Is Nothing Then
            oSnowCatA = Nothing
            oSnowCatB = Nothing

            For Each oLoadCase In Me.LoadCases

                If oLoadCase.Type = clsLoadCase.Casetype.SnowCat1 Then
                    oSnowCatA = oLoadCase
                ElseIf oLoadCase.Type = clsLoadCase.Casetype.SnowCat2 Then
                    oSnowCatB = oLoadCase
                End If

            Next

            If OldCaseType = clsLoadCase.Casetype.SnowCat3 Then
                If Not oSnowCatB Is Nothing Then
                    GiveNewLoadCorrespondingLoadCase = oSnowCatB
                Else
                    GiveNewLoadCorrespondingLoadCase = oSnowCatA
                End If
            End If


            ' SnowCat2 has no SnowCat2 to fall back to, so it takes SnowCat1 directly, which may
            ' also be Nothing.
            If OldCaseType = clsLoadCase.Casetype.SnowCat2 Then
                GiveNewLoadCorrespondingLoadCase = oSnowCatA
            End If

        End If
        If GiveNewLoadCorrespondingLoadCase Is Nothing Then
            GiveNewLoadCorrespondingLoadCase = LoadCases(0)
        End If
    End Function

    ''' <summary>
    ''' Compares names with plain string equality and keeps the Nr of the last match. When no name
    ''' matches, the result is 1, the Nr RefreshCases gives the dead-load case. With no As clause,
    ''' the function returns an Object.
    ''' </summary>
    Public Function GetLoadCaseNrWithName(ByVal sName As String)
        Dim i As Integer = 1

        For Each oLoadCase In Me.LoadCases
            If sName = oLoadCase.Name Then
                i = oLoadCase.Nr
            End If
        Next

        Return i
    End Function

    ''' <summary>
    ''' Clears and rebuilds the case list, so existing case objects are no longer in LoadCases
    ''' afterwards; loads still holding them are matched again by Nr in RefreshLoadCombinations.
    ''' oLanguage must be set before this runs.
    ''' </summary>
    Sub RefreshCases()

        Dim oLoadCase As clsLoadCase
        SetKFIFactor()
        Me.LoadCases.Clear()

        ' Finland builds 18 cases, Sweden 19 (adding SnowCat3) and General 17 (one snow case, no
        ' SnowCat2). Any other annex value leaves LoadCases empty. Nr is passed explicitly and
        ' runs 1, 2, 3... in insertion order, so a case inserted mid-list would require the later
        ' Nr values to shift.
        Select Case Me.NationalAnnex

            Case NationalAnnexes.Finland
                ' Only the dead case gets IsLiveLoadCase set explicitly after construction; the
                ' live cases A to H pass True as the sixth constructor argument, and every other
                ' case passes False.
                oLoadCase = New clsLoadCase(oLanguage.GiveLine(1013), oLanguage.GiveLine(1032), 1, 1, 1, False, 1, False, clsLoadCase.Casetype.Dead)
                oLoadCase.IsLiveLoadCase = False
                Me.LoadCases.Add(oLoadCase)
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " A", oLanguage.GiveLine(1020), 0.7, 0.5, 0.3, True, 2, False, clsLoadCase.Casetype.LiveA))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " B", oLanguage.GiveLine(1021), 0.7, 0.5, 0.3, True, 3, False, clsLoadCase.Casetype.LiveB))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " C", oLanguage.GiveLine(1022), 0.7, 0.7, 0.3, True, 4, False, clsLoadCase.Casetype.LiveC))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " D", oLanguage.GiveLine(1023), 0.7, 0.7, 0.6, True, 5, False, clsLoadCase.Casetype.LiveD))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " E", oLanguage.GiveLine(1024), 1, 0.9, 0.8, True, 6, False, clsLoadCase.Casetype.LiveE))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " F", oLanguage.GiveLine(1025) + " <30kN", 0.7, 0.7, 0.6, True, 7, False, clsLoadCase.Casetype.LiveF))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " G", oLanguage.GiveLine(1025) + " >30 kN", 0.7, 0.5, 0.3, True, 8, False, clsLoadCase.Casetype.LiveG))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " H", oLanguage.GiveLine(1026), 0, 0, 0, True, 9, False, clsLoadCase.Casetype.LiveH))
                ' The snow labels carry a text suffix that differs by annex, and here SnowCat1 is
                ' the "< 2.7" case. Lookups such as GiveNewLoadCorrespondingLoadCase go by Type,
                ' never by this label.
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1015) + " < 2.7", oLanguage.GiveLine(1027) + " < 2.7", 0.7, 0.4, 0.2, False, 10, False, clsLoadCase.Casetype.SnowCat1))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1015) + " > 2.7", oLanguage.GiveLine(1027) + " > 2.7", 0.7, 0.5, 0.2, False, 11, False, clsLoadCase.Casetype.SnowCat2))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1016), oLanguage.GiveLine(1028), 0.7, 0.3, 0, False, 12, False, clsLoadCase.Casetype.Ice))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "+X", oLanguage.GiveLine(1029) + "+X", 0.6, 0.2, 0, False, 13, False, clsLoadCase.Casetype.WindXPos))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "-X", oLanguage.GiveLine(1029) + "-X", 0.6, 0.2, 0, False, 14, False, clsLoadCase.Casetype.WindXNeg))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "+Y", oLanguage.GiveLine(1029) + "+Y", 0.6, 0.2, 0, False, 15, False, clsLoadCase.Casetype.WindYPos))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "-Y", oLanguage.GiveLine(1029) + "-Y", 0.6, 0.2, 0, False, 16, False, clsLoadCase.Casetype.WindYNeg))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1018), oLanguage.GiveLine(1030), 1, 1, 1, False, 17, False, clsLoadCase.Casetype.SoilPressure))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1019), oLanguage.GiveLine(1031), 0.6, 0.5, 0, False, 18, False, clsLoadCase.Casetype.Temperature))

            Case NationalAnnexes.Sweden
                oLoadCase = New clsLoadCase(oLanguage.GiveLine(1013), oLanguage.GiveLine(1032), 1, 1, 1, False, 1, False, clsLoadCase.Casetype.Dead)
                oLoadCase.IsLiveLoadCase = False
                Me.LoadCases.Add(oLoadCase)
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " A", oLanguage.GiveLine(1020), 0.7, 0.5, 0.3, True, 2, False, clsLoadCase.Casetype.LiveA))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " B", oLanguage.GiveLine(1021), 0.7, 0.5, 0.3, True, 3, False, clsLoadCase.Casetype.LiveB))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " C", oLanguage.GiveLine(1022), 0.7, 0.7, 0.6, True, 4, False, clsLoadCase.Casetype.LiveC))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " D", oLanguage.GiveLine(1023), 0.7, 0.7, 0.6, True, 5, False, clsLoadCase.Casetype.LiveD))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " E", oLanguage.GiveLine(1024), 1, 0.9, 0.8, True, 6, False, clsLoadCase.Casetype.LiveE))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " F", oLanguage.GiveLine(1025) + " < 30kN", 0.7, 0.7, 0.6, True, 7, False, clsLoadCase.Casetype.LiveF))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " G", oLanguage.GiveLine(1025) + " > 30 kN", 0.7, 0.5, 0.3, True, 8, False, clsLoadCase.Casetype.LiveG))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " H", oLanguage.GiveLine(1026), 0, 0, 0, True, 9, False, clsLoadCase.Casetype.LiveH))
                ' In Sweden the category order of the labels is reversed compared with Finland:
                ' SnowCat1 is "> 3,0" and SnowCat3 is "< 2,0", each with its own three values.
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1015) + " > 3,0 ", oLanguage.GiveLine(1027) + " > 3,0 ", 0.8, 0.6, 0.2, False, 10, False, clsLoadCase.Casetype.SnowCat1))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1015) + " < 3,0 ", oLanguage.GiveLine(1027) + " < 3,0 ", 0.7, 0.4, 0.2, False, 11, False, clsLoadCase.Casetype.SnowCat2))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1015) + " < 2,0 ", oLanguage.GiveLine(1027) + " < 2,0 ", 0.6, 0.3, 0.1, False, 12, False, clsLoadCase.Casetype.SnowCat3))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1016), oLanguage.GiveLine(1028), 0.7, 0.3, 0, False, 13, False, clsLoadCase.Casetype.Ice))
                ' The Swedish wind cases take 0.3 as their first value, where Finland and General
                ' take 0.6.
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "+X", oLanguage.GiveLine(1029) + "+X", 0.3, 0.2, 0, False, 14, False, clsLoadCase.Casetype.WindXPos))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "-X", oLanguage.GiveLine(1029) + "-X", 0.3, 0.2, 0, False, 15, False, clsLoadCase.Casetype.WindXNeg))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "+Y", oLanguage.GiveLine(1029) + "+Y", 0.3, 0.2, 0, False, 16, False, clsLoadCase.Casetype.WindYPos))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "-Y", oLanguage.GiveLine(1029) + "-Y", 0.3, 0.2, 0, False, 17, False, clsLoadCase.Casetype.WindYNeg))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1018), oLanguage.GiveLine(1030), 1, 1, 1, False, 18, False, clsLoadCase.Casetype.SoilPressure))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1019), oLanguage.GiveLine(1031), 0.6, 0.5, 0, False, 19, False, clsLoadCase.Casetype.Temperature))

            Case NationalAnnexes.General
                oLoadCase = New clsLoadCase(oLanguage.GiveLine(1013), oLanguage.GiveLine(1032), 1, 1, 1, False, 1, False, clsLoadCase.Casetype.Dead)
                oLoadCase.IsLiveLoadCase = False
                Me.LoadCases.Add(oLoadCase)
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " A", oLanguage.GiveLine(1020), 0.7, 0.5, 0.3, True, 2, False, clsLoadCase.Casetype.LiveA))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " B", oLanguage.GiveLine(1021), 0.7, 0.5, 0.3, True, 3, False, clsLoadCase.Casetype.LiveB))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " C", oLanguage.GiveLine(1022), 0.7, 0.7, 0.6, True, 4, False, clsLoadCase.Casetype.LiveC))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " D", oLanguage.GiveLine(1023), 0.7, 0.7, 0.6, True, 5, False, clsLoadCase.Casetype.LiveD))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " E", oLanguage.GiveLine(1024), 1, 0.9, 0.8, True, 6, False, clsLoadCase.Casetype.LiveE))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " F", oLanguage.GiveLine(1025) + " <30kN", 0.7, 0.7, 0.6, True, 7, False, clsLoadCase.Casetype.LiveF))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " G", oLanguage.GiveLine(1025) + " >30 kN", 0.7, 0.5, 0.3, True, 8, False, clsLoadCase.Casetype.LiveG))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " H", oLanguage.GiveLine(1026), 0, 0, 0, True, 9, False, clsLoadCase.Casetype.LiveH))
                ' General has a single snow case, so the cases after it take Nr values one lower
                ' than in Finland, for example wind +X is 12 here and 13 there.
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1015), oLanguage.GiveLine(1027), 0.7, 0.5, 0.2, False, 10, False, clsLoadCase.Casetype.SnowCat1))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1016), oLanguage.GiveLine(1028), 0.7, 0.5, 0.2, False, 11, False, clsLoadCase.Casetype.Ice))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "+X", oLanguage.GiveLine(1029) + "+X", 0.6, 0.2, 0, False, 12, False, clsLoadCase.Casetype.WindXPos))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "-X", oLanguage.GiveLine(1029) + "-X", 0.6, 0.2, 0, False, 13, False, clsLoadCase.Casetype.WindXNeg))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "+Y", oLanguage.GiveLine(1029) + "+Y", 0.6, 0.2, 0, False, 14, False, clsLoadCase.Casetype.WindYPos))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1017) + "-Y", oLanguage.GiveLine(1029) + "-Y", 0.6, 0.2, 0, False, 15, False, clsLoadCase.Casetype.WindYNeg))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1018), oLanguage.GiveLine(1030), 1, 1, 1, False, 16, False, clsLoadCase.Casetype.SoilPressure))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1019), oLanguage.GiveLine(1031), 0.6, 0.5, 0, False, 17, False, clsLoadCase.Casetype.Temperature))


        End Select


    End Sub

    ''' <summary>
    ''' Rebuilds LoadsInUse (one flag per LoadCases entry: True when a load in LoadList uses that
    ''' case) and LoadCombinations after EN 1990 for the cases in use. Dead load is permanent,
    ''' every other case variable with its psi factors; the wind directions exclude each other.
    ''' ULS: Finland 6.10a 1.35·KFI·G and 6.10b 1.15·KFI·G + 1.5·KFI·Q1 + 1.5·KFI·psi0·Qi;
    ''' Sweden 6.10a gammayd·(1.35·G + 1.5·psi0·Qi) and 6.10b gammayd·(1.2·G + 1.5·Q1 + 1.5·psi0·Qi);
    ''' General 6.10 KFI·(1.35·G + 1.5·Q1 + 1.5·psi0·Qi). Each 6.10b/6.10 combination with a
    ''' leading case is repeated with the permanent load favourable (Finland 0.9, else 1.0).
    ''' SLS: characteristic G + Q1 + psi0·Qi, frequent G + psi1·Q1 + psi2·Qi, quasi-permanent
    ''' G + psi2·Qi. Last, one Characteristic combination per case in use: that case alone, factor
    ''' 1, leading. Each combination holds one factor per LoadCases entry, in that order; Nr runs
    ''' 1, 2, 3... in list order.
    ''' </summary>
    Public Sub RefreshLoadCombinations()
        ' ReDim without Preserve makes a fresh all-False array sized to the current LoadCases, so
        ' flags from a previous run never carry over.
        ReDim LoadsInUse(LoadCases.Count - 1)
        LoadCombinations.Clear()
        If LoadList IsNot Nothing Then
            For Each oUILoad As clsUILoad In LoadList
                ' A load with no case contributes nothing.
                If oUILoad.LoadCase Is Nothing Then Continue For
                For i As Integer = 0 To LoadCases.Count - 1
                    ' Matching is by Nr rather than by object, so a load still holding a case
                    ' object from before RefreshCases counts toward whichever current case has
                    ' that Nr.
                    If LoadCases(i).Nr = oUILoad.LoadCase.Nr Then LoadsInUse(i) = True
                Next
            Next
        End If

        Dim bPermanent As Boolean = False
        Dim oVariable As New List(Of clsLoadCase)
        Dim oWind As New List(Of clsLoadCase)
        ' Only cases in use are sorted. Dead sets the permanent flag, the four wind directions go
        ' to oWind, and every other type (live, snow, ice, soil pressure, temperature) goes to
        ' oVariable.
        For i As Integer = 0 To LoadCases.Count - 1
            If Not LoadsInUse(i) Then Continue For
            If LoadCases(i).Type = clsLoadCase.Casetype.Dead Then
                bPermanent = True
            ElseIf IsWindCase(LoadCases(i)) Then
                oWind.Add(LoadCases(i))
            Else
                oVariable.Add(LoadCases(i))
            End If
        Next
        ' With no case in use, LoadCombinations stays empty.
        If Not bPermanent And oVariable.Count = 0 And oWind.Count = 0 Then Exit Sub

        ' The wind directions in use are alternatives: at most one of them acts in a combination.
        Dim oWindAlternatives As New List(Of clsLoadCase)
        ' A Nothing entry stands for "no wind", so every loop over the alternatives still runs
        ' once when no wind case is in use.
        If oWind.Count = 0 Then oWindAlternatives.Add(Nothing) Else oWindAlternatives.AddRange(oWind)
        Dim oLeadingCases As New List(Of clsLoadCase)
        oLeadingCases.AddRange(oVariable)
        ' Non-wind cases lead first, then the wind cases, which fixes the order, and so the Nr, of
        ' the generated combinations.
        oLeadingCases.AddRange(oWind)

        ' For example, Sweden with RC2 gives a factor of 0.91, so 6.10a puts 1.35 × 0.91 = 1.2285
        ' on the dead load and 1.365 × Psi0 on each accompanying case.
        Dim dReliabilityFactor As Double = KFI
        If NationalAnnex = NationalAnnexes.Sweden Then dReliabilityFactor = gammayd
        Dim dGammaGInf As Double = 1.0
        If NationalAnnex = NationalAnnexes.Finland Then dGammaGInf = 0.9

        ' ULS 6.10a (Finland, Sweden)
        If NationalAnnex = NationalAnnexes.Finland Then
            ' Leading and accompanying factors are 0, so this Finland combination holds only the
            ' dead-load factor, 1.35 for RC2.
            AddLoadCombination(clsLoadCombination.CombinationTypes.ULS, "ULS 6.10a", Nothing, Nothing, 1.35 * dReliabilityFactor, 0, 0)
        ElseIf NationalAnnex = NationalAnnexes.Sweden Then
            For Each oWindCase In oWindAlternatives
                ' There is no leading case, so every variable case in use, plus the one wind
                ' direction of this pass, accompanies at 1.5 × gammayd × Psi0.
                AddLoadCombination(clsLoadCombination.CombinationTypes.ULS, "ULS 6.10a", Nothing, oWindCase, 1.35 * dReliabilityFactor, 0, 1.5 * dReliabilityFactor)
            Next
        End If
        ' ULS 6.10b (Finland, Sweden) or 6.10 (General), with each variable case leading
        Dim dGammaGSup As Double = 1.35 * dReliabilityFactor
        Dim sULS As String = "ULS 6.10"
        If NationalAnnex = NationalAnnexes.Finland Then dGammaGSup = 1.15 * dReliabilityFactor : sULS = "ULS 6.10b"
        If NationalAnnex = NationalAnnexes.Sweden Then dGammaGSup = 1.2 * dReliabilityFactor : sULS = "ULS 6.10b"
        ' With no variable case in use, only General needs this dead-only combination; Finland and
        ' Sweden already have one from 6.10a.
        If oLeadingCases.Count = 0 And NationalAnnex <> NationalAnnexes.Finland And NationalAnnex <> NationalAnnexes.Sweden Then
            AddLoadCombination(clsLoadCombination.CombinationTypes.ULS, sULS, Nothing, Nothing, dGammaGSup, 0, 0)
        End If
        ' The first pass uses the unfavourable dead factor and the second the favourable one; the
        ' second pass is skipped when no dead case is in use. Example: dead, live A and wind +X
        ' and −X in use. The leading cases are A, +X and −X. A gets one combination per wind
        ' direction and each wind case one, so each pass adds 4 combinations.
        For Each dGammaG As Double In New Double() {dGammaGSup, dGammaGInf}
            If dGammaG = dGammaGInf And Not bPermanent Then Exit For
            For Each oLeading In oLeadingCases
                For Each oWindCase In AccompanyingWind(oLeading, oWindAlternatives)
                    AddLoadCombination(clsLoadCombination.CombinationTypes.ULS, sULS, oLeading, oWindCase, dGammaG, 1.5 * dReliabilityFactor, 1.5 * dReliabilityFactor)
                Next
            Next
        Next
        ' SLS characteristic and frequent, with each variable case leading
        If oLeadingCases.Count = 0 Then
            AddLoadCombination(clsLoadCombination.CombinationTypes.SLSCharacteristic, "SLS", Nothing, Nothing, 1, 0, 0)
        End If
        For Each eType In New clsLoadCombination.CombinationTypes() {clsLoadCombination.CombinationTypes.SLSCharacteristic, clsLoadCombination.CombinationTypes.SLSFrequent}
            For Each oLeading In oLeadingCases
                For Each oWindCase In AccompanyingWind(oLeading, oWindAlternatives)
                    ' All three factors are 1; AddLoadCombination applies the psi values, giving
                    ' Q1 + Psi0·Qi for characteristic and Psi1·Q1 + Psi2·Qi for frequent.
                    AddLoadCombination(eType, "SLS", oLeading, oWindCase, 1, 1, 1)
                Next
            Next
        Next
        ' SLS quasi-permanent
        For Each oWindCase In oWindAlternatives
            ' One combination per wind alternative with no leading case; accompanying factor 1
            ' times Psi2 is applied to every variable case in use.
            AddLoadCombination(clsLoadCombination.CombinationTypes.SLSQuasiPermanent, "SLS", Nothing, oWindCase, 1, 0, 1)
        Next
        ' Characteristic: each case in use alone with factor 1 and leading, for the deflection
        ' checks that combine the cases themselves (timber u_inst / u_fin).
        For i As Integer = 0 To LoadCases.Count - 1
            If LoadsInUse(i) Then
                ' Permanent and accompanying factors are 0, but AddLoadCombination tests the
                ' leading case before the dead type, so the dead case here gets 1 rather than 0.
                AddLoadCombination(clsLoadCombination.CombinationTypes.Characteristic, "Characteristic", LoadCases(i), Nothing, 0, 1, 0)
            End If
        Next
    End Sub

    Private Function IsWindCase(ByVal oLoadCase As clsLoadCase) As Boolean
        ' Covers the four wind directions only; IsWindCase and AccompanyingWind both rely on this
        ' to keep the directions mutually exclusive.
        Return oLoadCase.Type = clsLoadCase.Casetype.WindXPos Or oLoadCase.Type = clsLoadCase.Casetype.WindXNeg Or
            oLoadCase.Type = clsLoadCase.Casetype.WindYPos Or oLoadCase.Type = clsLoadCase.Casetype.WindYNeg
    End Function

    ''' <summary>
    ''' A wind case leading excludes the other wind directions; otherwise each wind direction in use
    ''' accompanies in turn.
    ''' </summary>
    Private Function AccompanyingWind(ByVal oLeading As clsLoadCase, ByVal oWindAlternatives As List(Of clsLoadCase)) As List(Of clsLoadCase)
        ' A wind case that leads is its own wind case, so it is not combined with another
        ' direction; AddLoadCombination then also skips adding its name a second time.
        If IsWindCase(oLeading) Then Return New List(Of clsLoadCase) From {oLeading}
        ' Returns the caller's list itself, which the callers only iterate.
        Return oWindAlternatives
    End Function

    ''' <summary>
    ''' Adds one combination. The leading case gets dLeadingFactor (times psi1 in a frequent
    ''' combination), the dead load dPermanentFactor, the other variable cases in use and the one
    ''' wind case dAccompanyingFactor times psi0 (ULS, characteristic) or psi2 (frequent,
    ''' quasi-permanent); cases not in use get 0.
    ''' </summary>
    Private Sub AddLoadCombination(ByVal eType As clsLoadCombination.CombinationTypes, ByVal sName As String, ByVal oLeading As clsLoadCase, ByVal oWindCase As clsLoadCase,
                                   ByVal dPermanentFactor As Double, ByVal dLeadingFactor As Double, ByVal dAccompanyingFactor As Double)
        Dim oCombination As New clsLoadCombination
        ' Numbers run in creation order from 1 because RefreshLoadCombinations clears the list
        ' before adding.
        oCombination.Nr = LoadCombinations.Count + 1
        oCombination.CombinationType = eType
        ' ULS and Characteristic names pass through unchanged; only the SLS types get a suffix.
        Select Case eType
            Case clsLoadCombination.CombinationTypes.SLSCharacteristic
                sName = sName & " characteristic"
            Case clsLoadCombination.CombinationTypes.SLSFrequent
                sName = sName & " frequent"
            Case clsLoadCombination.CombinationTypes.SLSQuasiPermanent
                sName = sName & " quasi-permanent"
        End Select
        If oLeading IsNot Nothing Then
            oCombination.LeadingCaseNr = oLeading.Nr
            sName = sName & ", " & oLeading.Name
        End If
        ' For example, a frequent combination with live A leading and wind +X is named "SLS
        ' frequent, " followed by A's name, " + ", and the wind case's name.
        If oWindCase IsNot Nothing AndAlso oWindCase IsNot oLeading Then sName = sName & " + " & oWindCase.Name
        ' Marks ULS combinations with a leading case whose dead factor is below 1.1, such as the
        ' favourable 0.9 or 1.0 pass. Finland RC1 also meets this in the first pass, since 1.15 ×
        ' 0.9 ≈ 1.035. The invariant culture keeps a point as the decimal separator.
        If eType = clsLoadCombination.CombinationTypes.ULS And oLeading IsNot Nothing And dPermanentFactor < 1.1 Then
            sName = sName & ", G x " & dPermanentFactor.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        oCombination.Name = sName
        For i As Integer = 0 To LoadCases.Count - 1
            Dim oLoadCase As clsLoadCase = LoadCases(i)
            Dim oFactor As New clsLoadCaseFactor
            oFactor.Name = oLoadCase.Name
            oFactor.LoadCaseNr = oLoadCase.Nr
            oFactor.Factor = 0
            ' Cases not in use keep factor 0 whatever their role.
            If LoadsInUse(i) Then
                ' The order of the checks matters: the leading test comes first so the dead case
                ' can lead in a Characteristic combination; after that the dead type, then the
                ' accompanying cases.
                If oLoadCase Is oLeading Then
                    oFactor.Factor = dLeadingFactor
                    If eType = clsLoadCombination.CombinationTypes.SLSFrequent Then oFactor.Factor *= oLoadCase.Psi1
                ElseIf oLoadCase.Type = clsLoadCase.Casetype.Dead Then
                    oFactor.Factor = dPermanentFactor
                ElseIf Not IsWindCase(oLoadCase) Or oLoadCase Is oWindCase Then
                    Select Case eType
                        ' Frequent and quasi-permanent take Psi2 for accompanying cases; ULS, SLS
                        ' characteristic and Characteristic take Psi0.
                        Case clsLoadCombination.CombinationTypes.SLSFrequent, clsLoadCombination.CombinationTypes.SLSQuasiPermanent
                            oFactor.Factor = dAccompanyingFactor * oLoadCase.Psi2
                        Case Else
                            oFactor.Factor = dAccompanyingFactor * oLoadCase.Psi0
                    End Select
                End If
            End If
            ' Exactly one factor per LoadCases entry, in list order, so factor i belongs to
            ' LoadCases(i).
            oCombination.LoadCaseFactors.Add(oFactor)
        Next
        LoadCombinations.Add(oCombination)
    End Sub

End Class

