Imports Xunit
Imports JalmeTra
Imports BrimevioFileIO

''' <summary>
''' Checks that the shipped resource files load the way the rest of the program reads them: language
''' files without gaps, section libraries into numeric properties and outline shapes, and materials
''' into the units the design code works in. Each test builds LanguageDataBase, clsSection or
''' clsMaterial straight from files under clsPaths' resources or user roaming folders and compares
''' the result with fixed values. The user-template test writes into the user's steel section file,
''' so its outcome depends on that file being replaced first.
''' </summary>
Public Class ResourcesTests

    ' Each language file must run from C1 to the highest line its users ask for; reading stops at
    ' the first missing or empty key, so a gap leaves every later line Nothing.
    <Theory>
    <InlineData(LanguageDataBase.Report.StaticsUI, 1428)>
    <InlineData(LanguageDataBase.Report.Statics, 34)>
    <InlineData(LanguageDataBase.Report.Summary, 42)>
    <InlineData(LanguageDataBase.Report.Steel, 364)>
    <InlineData(LanguageDataBase.Report.Timber, 398)>
    <InlineData(LanguageDataBase.Report.Concrete, 401)>
    <InlineData(LanguageDataBase.Report.Footing, 293)>
    Public Sub LanguageFileLoadsWithoutGapUpToHighestLine(eType As LanguageDataBase.Report, nHighest As Integer)
        ' The report type picks which language file this instance reads.
        Dim oLanguage As New LanguageDataBase(eType)
        For i As Integer = 1 To nHighest
            Assert.False(String.IsNullOrEmpty(oLanguage.GiveLine(i)), "line " & i)
        Next
        ' Line nHighest + 1 must be Nothing, so adding lines to a file also means raising its
        ' count in the InlineData above.
        Assert.Null(oLanguage.GiveLine(nHighest + 1))
    End Sub

    <Fact>
    Public Sub SectionReadsFileValuesShapeAndDefault()
        ' The last argument receives the replacement name; it stays empty because IPE 200 exists.
        Dim oSection As New clsSection(frmSectionDatabase.MaterialTypes.Steel, "IPE", "IPE 200", "")
        Assert.Equal(clsSection.SectionTypes.IHotrolledparallel, oSection.SectionType)
        ' The third argument rounds both values to that many decimals before comparing; lengths
        ' are in metres and section values in SI units.
        Assert.Equal(0.2, oSection.h, 6)
        Assert.Equal(0.0056, oSection.tw, 6)
        Assert.Equal(0.00284846, oSection.Area, 8)
        Assert.Equal(0.0000194321, oSection.Iy, 10)
        Assert.Equal(0.000220643, oSection.WplY, 9)
        ' The outline from Shapes/I_rolled.txt spans the full width and height.
        Dim nMinX As Double = 0, nMaxX As Double = 0, nMaxY As Double = 0
        ' Only start points are scanned, and the bounds start at 0, so this assumes the outline is
        ' centred on the origin: width 0.1 m gives ±0.05 and height 0.2 m gives a top at 0.1.
        For Each oSegment As clsSegment In oSection.Shape.Segments
            nMinX = Math.Min(nMinX, oSegment.StartPoint.x)
            nMaxX = Math.Max(nMaxX, oSegment.StartPoint.x)
            nMaxY = Math.Max(nMaxY, oSegment.StartPoint.y)
        Next
        Assert.Equal(-0.05, nMinX, 6)
        Assert.Equal(0.05, nMaxX, 6)
        Assert.Equal(0.1, nMaxY, 6)

        ' A missing name falls back to the [Default section] of the same file.
        Dim sReplacedBy As String = ""
        Dim oMissing As New clsSection(frmSectionDatabase.MaterialTypes.Concrete, "Rectangular", "no such", sReplacedBy)
        ' The fallback name is written back as group and section joined by "; ", and its area is
        ' 0.3 × 0.5 = 0.15 m².
        Assert.Equal("Rectangular; 300x500", sReplacedBy)
        Assert.Equal(0.15, oMissing.Area, 6)
    End Sub

    ' Every group of the three libraries names a SectionType the enum knows and a shape file that
    ' builds an outline from the group's parameters.
    <Fact>
    Public Sub EverySectionGroupParsesAndBuildsItsShape()
        ' aTypes has three entries, so only the three shipped libraries build sections below; the
        ' user files only have their SectionType lines parsed.
        Dim aFiles As String() = {"SteelSections.txt", "TimberSections.txt", "ConcreteSections.txt", "UserSteelSections.txt", "UserTimberSections.txt", "UserConcreteSections.txt"}
        Dim aTypes As frmSectionDatabase.MaterialTypes() = {frmSectionDatabase.MaterialTypes.Steel, frmSectionDatabase.MaterialTypes.Timber, frmSectionDatabase.MaterialTypes.Concrete}
        For nFile As Integer = 0 To aFiles.Length - 1
            Dim sGroup As String = ""
            Dim bFirst As Boolean = False
            For Each sLine As String In IO.File.ReadAllLines(clsPaths.GetResourcesPath() & aFiles(nFile))
                sLine = sLine.Trim
                If sLine.StartsWith("[") Then
                    ' bFirst makes only the first record after each group header build a section.
                    sGroup = sLine.Trim("["c, "]"c)
                    bFirst = True
                ElseIf sLine.StartsWith("SectionType=") Then
                    ' Substring(12) skips the 12 characters of "SectionType="; Enum.Parse throws
                    ' on an unknown name and so fails the test.
                    [Enum].Parse(GetType(clsSection.SectionTypes), sLine.Substring(12))
                ElseIf bFirst AndAlso nFile < 3 AndAlso sLine.Contains(" = ") AndAlso Not sLine.StartsWith("#") Then
                    bFirst = False
                    ' The section name is the text before the first "=", trimmed.
                    Dim oSection As New clsSection(aTypes(nFile), sGroup, sLine.Split("="c)(0).Trim, "")
                    Assert.True(oSection.Area > 0, sGroup)
                    Assert.True(oSection.Shape.Segments.Count >= 4, sGroup)
                    For Each oSegment As clsSegment In oSection.Shape.Segments
                        ' A loose bound: a centred outline needs only half the width.
                        Assert.True(Math.Abs(oSegment.StartPoint.x) <= oSection.w, sGroup)
                    Next
                End If
            Next
        Next
    End Sub

    <Fact>
    Public Sub UserTemplateTakesRecordInTubeOrderAndSectionReadsIt()
        Dim sUserFile As String = clsPaths.GetUserRoamingApplicationDataFolder() & "UserSteelSections.txt"
        ' The overwrite flag resets the user's steel file to the template before each run.
        IO.File.Copy(clsPaths.GetResourcesPath() & "UserSteelSections.txt", sUserFile, True)
        ' Mass, perimeter, D, tw, A, It, Iyy, Izz, Iw, Xc, Xt, Yt, Yc, Qyz, Qzz, height
        Dim sRecord As String = "Tube 100 = 11.6,0.314,0.1,0.004,0.00121,0.00000284,0.00000142,0.00000141,0,0.05,0.05,0.05,0.05,0.0000373,0.0000372,0"
        Using oForm As New frmAddSection
            Assert.False(oForm.WriteSectiontoFile(sUserFile, "User Circular Hollow Sections", "Tube 100", sRecord))
        End Using
        Dim oSection As New clsSection(frmSectionDatabase.MaterialTypes.Steel, "User Circular Hollow Sections", "Tube 100", "")
        ' The assertions below show the reader mapping D to w, A to Area, Iyy to Iy and Qyz to
        ' WplY.
        Assert.Equal(clsSection.SectionTypes.ColdFormedTube, oSection.SectionType)
        Assert.Equal(0.1, oSection.w, 6)
        Assert.Equal(0.004, oSection.tw, 6)
        Assert.Equal(0.00121, oSection.Area, 8)
        Assert.Equal(0.00000142, oSection.Iy, 10)
        Assert.Equal(0.0000373, oSection.WplY, 9)
        ' Over 32 segments shows the circular outline is drawn as a polygon, not as the four
        ' corners of a box.
        Assert.True(oSection.Shape.Segments.Count > 32)
    End Sub

    <Fact>
    Public Sub MaterialsReadInCodeUnits()
        Dim oSteel As New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")
        ' Strength is in MPa while E is in Pa; G = E / 2.6 is E / (2(1 + ν)) with ν = 0.3.
        Assert.Equal(355.0, oSteel.Re)
        Assert.Equal(210000000000.0, oSteel.E)
        Assert.Equal(210000000000.0 / 2.6, oSteel.G, 0)
        Dim oConcrete As New clsMaterial(clsMaterial.MaterialTypes.Concrete, "C25/30")
        Assert.Equal(25.0, oConcrete.fck)
        Assert.Equal(2500.0, oConcrete.Rho)
        ' Every timber member reads this floor board when it is created.
        Dim oBoard As New clsMaterial(clsMaterial.MaterialTypes.Timber, "Lastul. 22 EN312-6")
        Assert.Equal("Lastul. 22 EN312-6", oBoard.Name)
        Assert.Equal(clsMaterial.MaterialSubTypes.Particleboard, oBoard.MaterialSubType)
        ' The board thickness is read in metres: 22 mm becomes 0.022.
        Assert.Equal(0.022, oBoard.SlabThickness)
        Assert.Contains("GL30c", clsMaterial.GetAvailableMaterials(clsMaterial.MaterialTypes.Timber))
    End Sub
End Class
