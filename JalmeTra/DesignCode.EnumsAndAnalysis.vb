' Declares option enumerations for design settings and runs a linear finite-element analysis once
' for each load combination. RunLinearAnalysis builds a new FemApplication for each combination,
' passing this object and the combination's index. It copies that run's maximum deformation and
' reaction values into class arrays at the same index. The arrays are reallocated on every run, so
' results from an earlier run are discarded. SaveSettings writes the national annex and
' reliability class as SETTING lines to a writer the caller has already opened.
Imports System.IO
Imports BrimevioFEM


Partial Public Class DesignCode
#Region " Enumerations "
    Enum Codes
        Eurocode
        ''' <summary>
        ''' PermanentAndVariable is an alias with the same value as Eurocode, so both names select
        ''' the same code.
        ''' </summary>
        PermanentAndVariable = Eurocode

    End Enum
    Enum NationalAnnexes
        ' Aliases share the value of the annex they name. The members stand in value order, and
        ' within each value the first-named annex is placed where the enum name lookup finds it,
        ' so that ToString (used in the reports) gives it.
        Standard = General
        Recomended = General
        Recommended = General
        NA = General
        General = 0
        NotDefined = General
        NoAnnex = General
        EN = General
        BaseEC2 = General
        FinlandNA = Finland
        Finland = 1
        SwedenNA = Sweden
        SS = Sweden
        Swedish = Sweden
        SwedishNA = Sweden
        Sweden = 2
        DanishNA = Denmark
        Danish = Denmark
        Denmark = 3
        DK = Denmark
        NorwegianNA = Norway
        Norway = 4
        Deutsch = Germany
        Germany = 5
        DEUNA = Germany
        German = Germany
        Austria = 6
        AUTNA = Austria
        Belgium = 7
        Netherlands = 8
        France = 9
        Italy = 10
        UnitedKingdom = 11
        UK = UnitedKingdom
        Spain = 12
        Romania = 13
        Ellinika = 14
        BulgariaNA = 15
        NA_A_2_NEN_EN_19912_2011 = 16
        NA_3_NEN_EN_19912_2011 = 17
        NA_4_NEN_EN_19912_2011 = 18
        BBK04_AK0 = 19
        BBK04_AK1 = 20
        NA_BE_GB = 21
    End Enum
    Enum ReliabilityClasses
        RC1
        RC2
        RC3
    End Enum

    ' Enum LoadDurationClasses defines the entries for what kind of behaviour
    ' a variable load seems to represent.
    Enum LoadDurationClasses
        Permanent
        Longterm
        Mediumterm
        Shortterm
        Instantaneous
        ''' <summary>
        ''' The short names alias the full ones; for example, [Long] equals Longterm (1), so either
        ''' spelling gives the same class. The brackets are needed because Long and Short are Visual
        ''' Basic keywords.
        ''' </summary>
        [Long] = Longterm
        Medium = Mediumterm
        [Short] = Shortterm
        Instant = Instantaneous
    End Enum
    ' Enum TimberServiceClasses defines the timber's service classes.
    Enum TimberServiceClasses
        Class1
        Class2
        Class3
    End Enum

#End Region

#Region " Concrete Element Design "
    Enum ExposureClasses
        X0
        XC1
        XC2
        XC3
        XC4
        XD1
        XD2
        XD3
        XS1
        XS2
        XS3
    End Enum
#End Region

#Region " Global Analyses "
    Public Function RunLinearAnalysis(ByVal oModel As clsModel, ByVal bUseWeakSprings As Boolean) As String
        Dim sError As String = ""
        ' With no combinations the method returns at once, so earlier results in the model and in
        ' the arrays are left untouched.
        If LoadCombinations.Count = 0 Then
            sError = "No loads specified"
            Return sError
        End If

        oModel.ClearAnalysisResults()

        ' ReDim takes an upper bound, so each array holds Count + 1 entries. With 3 combinations,
        ' indexes 0 to 3 exist, and the loop fills only 0 to 2.
        ReDim MaximumGlobalAbsoluteDeformations(LoadCombinations.Count)
        ReDim MaxFxReaction(LoadCombinations.Count)
        ReDim MaxFyReaction(LoadCombinations.Count)
        ReDim MaxFzReaction(LoadCombinations.Count)
        ReDim MaxMxReaction(LoadCombinations.Count)
        ReDim MaxMyReaction(LoadCombinations.Count)
        ReDim MaxMzReaction(LoadCombinations.Count)
        Dim i As Integer = 0
        For Each oLoad As clsLoadCombination In LoadCombinations
            ' Each combination gets its own FemApplication on the same model, and i tells it which
            ' combination of this DesignCode to solve.
            Dim oFEM As New FemApplication(oModel)
            oFEM.UseWeakSprings = bUseWeakSprings
            sError = oFEM.RunLinearAnalysis(Me, i)
            MaximumGlobalAbsoluteDeformations(i) = oFEM.MaximumGlobalAbsoluteDeformation
            MaxFxReaction(i) = oFEM.MaxFxReaction
            MaxFyReaction(i) = oFEM.MaxFyReaction
            MaxFzReaction(i) = oFEM.MaxFzReaction
            MaxMxReaction(i) = oFEM.MaxMxReaction
            MaxMyReaction(i) = oFEM.MaxMyReaction
            MaxMzReaction(i) = oFEM.MaxMzReaction
            oFEM = Nothing
            ' The maxima are stored before the error check, so a failing combination's slot is
            ' still filled. The loop then stops and returns that error text.
            If sError <> "" Then Exit For
            i += 1
        Next
        Return sError
    End Function

    Public Sub SaveSettings(ByVal oFile As StreamWriter)
        ' Chr(34) wraps each value in double quotes, which gives lines of the form <SETTING
        ' NationalAnnex="..."></SETTING>.
        oFile.WriteLine("<SETTING NationalAnnex=" & Chr(34) & Me.NationalAnnex & Chr(34) & "></SETTING>")
        oFile.WriteLine("<SETTING ReliabilityClass=" & Chr(34) & Me.ReliabilityClass & Chr(34) & "></SETTING>")
    End Sub
#End Region
End Class
