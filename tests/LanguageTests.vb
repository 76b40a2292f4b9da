Imports Xunit
Imports JalmeTra

Public Class LanguageTests

    Private Shared Function HighestLine(oLanguage As LanguageDataBase) As Integer
        Dim n As Integer = 0
        While Not String.IsNullOrEmpty(oLanguage.GiveLine(n + 1))
            n += 1
        End While
        Return n
    End Function

    ' Each translated file loads through LanguageDataBase up to the same highest line as its English file.
    ' Lines 170-172 caption the results view's tabs: forces, reactions, deformed shape (frmView).
    <Theory>
    <InlineData(LanguageDataBase.LanguageSelectionUI.Finnish, "Voimat", "Tukireaktiot", "Siirtymät")>
    <InlineData(LanguageDataBase.LanguageSelectionUI.Swedish, "Krafter", "Reaktioner", "Förskjutningar")>
    Public Sub UILanguageFileRunsAsFarAsEnglish(eLanguage As LanguageDataBase.LanguageSelectionUI, ParamArray aResultTabs As String())
        Dim oEnglish As New LanguageDataBase(LanguageDataBase.Report.StaticsUI)
        Dim oOther As New LanguageDataBase()
        ' The language has to be set before InitializeArray loads the file for it.
        oOther.LanguageUI = eLanguage
        oOther.InitializeArray()
        Assert.Equal(HighestLine(oEnglish), HighestLine(oOther))
        ' A different text at entry 939 shows the translated file was actually loaded rather than
        ' the English one.
        Assert.NotEqual(oEnglish.GiveLine(939), oOther.GiveLine(939))
        ' Checking the English captions first confirms that entries 170 to 172 really are the tab
        ' captions before comparing the translations.
        Assert.Equal({"Forces", "Reactions", "Displacements"}, {oEnglish.GiveLine(170), oEnglish.GiveLine(171), oEnglish.GiveLine(172)})
        Assert.Equal(aResultTabs, {oOther.GiveLine(170), oOther.GiveLine(171), oOther.GiveLine(172)})
    End Sub

    <Theory>
    <InlineData(LanguageDataBase.LanguageSelectionReport.Estonian)>
    <InlineData(LanguageDataBase.LanguageSelectionReport.Finnish)>
    <InlineData(LanguageDataBase.LanguageSelectionReport.Swedish)>
    Public Sub ReportLanguageFilesRunAsFarAsEnglish(eLanguage As LanguageDataBase.LanguageSelectionReport)
        For Each eType As LanguageDataBase.Report In {LanguageDataBase.Report.Statics, LanguageDataBase.Report.Summary, LanguageDataBase.Report.Steel, LanguageDataBase.Report.Timber, LanguageDataBase.Report.Concrete, LanguageDataBase.Report.Footing}
            Dim oEnglish As New LanguageDataBase(eType)
            Dim oOther As New LanguageDataBase()
            ' Setting ReportLanguage and ReportType is enough to load a report file here; no
            ' InitializeArray call is made.
            oOther.ReportLanguage = eLanguage
            oOther.ReportType = eType
            ' A count above zero rules out a report file that loaded nothing, which would
            ' otherwise match an equally empty English count. The report type is passed as the
            ' failure message.
            Assert.True(HighestLine(oOther) > 0, eType.ToString())
            Assert.Equal(HighestLine(oEnglish), HighestLine(oOther))
        Next
    End Sub
End Class
