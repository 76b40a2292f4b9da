Partial Public Class DesignCode

    Public Enum Codes
        Eurocode = 2

    End Enum

    Public Enum NationalAnnexes
        General = 2
        Finland = 4
        Sweden = 17
    End Enum

    Public Shared LoadDurationClassNames As Integer() = {398, 399, 400, 401, 402}
    Public Shared TimberServiceClassNames As Integer() = {404, 405, 406}

    Public Enum ReliabilityClasses
        RC1 = 409
        RC2 = 410
        RC3 = 411

    End Enum

    Public Code As Codes = Codes.Eurocode

    Public oLanguage As LanguageDataBase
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

    Public Property KFI As Double ' Reliability factor
    Public Property gammayd As Double ' Strength material factor

    Public ValuesAreValid As Boolean = False

    ''' <summary>
    ''' This is called only from RefreshCases, so changing NationalAnnex or ReliabilityClass does
    ''' not change KFI or gammayd until RefreshCases runs.
    ''' </summary>
    Private Sub SetKFIFactor()
        ' Each annex sets only one factor: Finland and General set KFI, and Sweden sets gammayd.
        ' The factor an annex does not set keeps its previous value. For example, switching from
        ' Finland RC3 to Sweden leaves KFI at 1.1.
        Select Case NationalAnnex

            Case DesignCode.NationalAnnexes.Finland

                Select Case ReliabilityClass
                    ' The literals 409, 410 and 411 equal the ReliabilityClasses values RC1, RC2
                    ' and RC3. If the enum is renumbered, these cases stop matching and the factor
                    ' is left unchanged.
                    Case 409
                        KFI = 0.9
                    Case 410
                        KFI = 1
                    Case 411
                        KFI = 1.1
                End Select
            Case DesignCode.NationalAnnexes.General

                KFI = 1

            Case DesignCode.NationalAnnexes.Sweden

                Select Case ReliabilityClass
                    Case 409
                        gammayd = 0.83
                    Case 410
                        gammayd = 0.91
                    Case 411
                        gammayd = 1
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' This overwrites any edited factors with the values for the current annex. Concrete and steel
    ''' values are the same in every annex; only the timber and geotechnical factors differ.
    ''' SteelGammaMFive is set in no branch and keeps its value.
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

                ' Sweden matches Finland except for TimberGammaMGlue, which is 1.2 here against
                ' 1.25.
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

    Property LoadCases As New List(Of clsLoadCase)
    Property LoadCombinations As New List(Of clsLoadCombination)
    Public LoadList As List(Of clsUILoad)
    Public LoadsInUse() As Boolean
    Public StoredWindLoadCombinations As New List(Of clsLoadCombination)

    ''' <summary>
    ''' Returns a new list, so adding or removing items on it leaves LoadCases unchanged.
    ''' </summary>
    Public Function GetLoadCases() As List(Of clsLoadCase)
        Dim oList As New List(Of clsLoadCase)
        For Each oLoadCase In Me.LoadCases
            oList.Add(oLoadCase)
        Next
        Return oList
    End Function

    ''' <summary>
    ''' Names come out in LoadCases order. An empty LoadCases gives a zero-length array, since the
    ''' upper bound is then -1.
    ''' </summary>
    Public Function GetLoadCasesString() As String()

        Dim oList(Me.LoadCases.Count - 1) As String
        Dim i As Integer = 0
        For Each oLoadCase In Me.LoadCases
            oList(i) = oLoadCase.Name
            i = i + 1
        Next
        Return oList
    End Function

    ''' <summary>
    ''' Maps a case type to a case in the current list. Nr values differ between annexes (Ice is 12
    ''' for Finland, 13 for Sweden and 11 for General), so matching is done by Type, not by Nr.
    ''' </summary>
    Public Function GiveNewLoadCorrespondingLoadCase(ByVal OldCaseType As clsLoadCase.Casetype) As clsLoadCase
        Dim oLoadCase As clsLoadCase
        Dim oSnowCatA As clsLoadCase
        Dim oSnowCatB As clsLoadCase

        ' There is no Exit For, so if several cases share a type, the last one wins.
        For Each oLoadCase In Me.LoadCases

            If oLoadCase.Type = OldCaseType Then
                GiveNewLoadCorrespondingLoadCase = oLoadCase
            End If

        Next

        ' Snow categories missing from the current annex fall back downward: SnowCat3 goes to
        ' SnowCat2, or to SnowCat1 if there is no SnowCat2, and SnowCat2 goes to SnowCat1. For
        ' example, a Sweden SnowCat3 maps to SnowCat2 under Finland, and to SnowCat1 under
        ' General, which only has SnowCat1. Category numbers cover different snow ranges per
        ' annex, so the mapping follows the number, not the range.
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


            If OldCaseType = clsLoadCase.Casetype.SnowCat2 Then
                GiveNewLoadCorrespondingLoadCase = oSnowCatA
            End If

        End If
        ' Any other unmatched type, or a snow fallback that found nothing, ends on the first case,
        ' which RefreshCases makes the dead load. This throws ArgumentOutOfRangeException if
        ' LoadCases is empty.
        If GiveNewLoadCorrespondingLoadCase Is Nothing Then
            GiveNewLoadCorrespondingLoadCase = LoadCases(0)
        End If
    End Function

    ''' <summary>
    ''' Returns 1 when no name matches, which is also the dead-load Nr after RefreshCases, so a miss
    ''' looks the same as a dead-load hit. If names are duplicated, the last match wins. Names are
    ''' built from oLanguage lines, so the lookup depends on the current language text.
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
    ''' oLanguage must be assigned before this runs, since every case name and description is read
    ''' from it. Clearing LoadCases removes the old case objects from the list;
    ''' GiveNewLoadCorrespondingLoadCase maps an old type to its new case.
    ''' </summary>
    Sub RefreshCases()

        Dim oLoadCase As clsLoadCase
        SetKFIFactor()
        Me.LoadCases.Clear()

        ' Nr values run from 1 upward in list order: 18 cases for Finland, 19 for Sweden (which
        ' adds SnowCat3) and 17 for General. The dead load is always first, with Nr 1. Any other
        ' NationalAnnex value leaves LoadCases empty.
        Select Case Me.NationalAnnex

            Case NationalAnnexes.Finland
                oLoadCase = New clsLoadCase(oLanguage.GiveLine(1013), oLanguage.GiveLine(1032), 1, 1, 1, False, 1, False, clsLoadCase.Casetype.Dead)
                oLoadCase.IsLiveLoadCase = False
                Me.LoadCases.Add(oLoadCase)
                ' Live load cases are the only ones built with True as the sixth argument.
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " A", oLanguage.GiveLine(1020), 0.7, 0.5, 0.3, True, 2, False, clsLoadCase.Casetype.LiveA))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " B", oLanguage.GiveLine(1021), 0.7, 0.5, 0.3, True, 3, False, clsLoadCase.Casetype.LiveB))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " C", oLanguage.GiveLine(1022), 0.7, 0.7, 0.3, True, 4, False, clsLoadCase.Casetype.LiveC))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " D", oLanguage.GiveLine(1023), 0.7, 0.7, 0.6, True, 5, False, clsLoadCase.Casetype.LiveD))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " E", oLanguage.GiveLine(1024), 1, 0.9, 0.8, True, 6, False, clsLoadCase.Casetype.LiveE))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " F", oLanguage.GiveLine(1025) + " <30kN", 0.7, 0.7, 0.6, True, 7, False, clsLoadCase.Casetype.LiveF))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " G", oLanguage.GiveLine(1025) + " >30 kN", 0.7, 0.5, 0.3, True, 8, False, clsLoadCase.Casetype.LiveG))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1014) + " H", oLanguage.GiveLine(1026), 0, 0, 0, True, 9, False, clsLoadCase.Casetype.LiveH))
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
                ' Sweden numbers its snow categories from the heaviest down: SnowCat1 is above 3,0
                ' and SnowCat3 is below 2,0. In Finland, SnowCat1 is instead the lower range,
                ' below 2.7.
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1015) + " > 3,0 ", oLanguage.GiveLine(1027) + " > 3,0 ", 0.8, 0.6, 0.2, False, 10, False, clsLoadCase.Casetype.SnowCat1))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1015) + " < 3,0 ", oLanguage.GiveLine(1027) + " < 3,0 ", 0.7, 0.4, 0.2, False, 11, False, clsLoadCase.Casetype.SnowCat2))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1015) + " < 2,0 ", oLanguage.GiveLine(1027) + " < 2,0 ", 0.6, 0.3, 0.1, False, 12, False, clsLoadCase.Casetype.SnowCat3))
                LoadCases.Add(New clsLoadCase(oLanguage.GiveLine(1016), oLanguage.GiveLine(1028), 0.7, 0.3, 0, False, 13, False, clsLoadCase.Casetype.Ice))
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

End Class
