' Maps a report type and a chosen language to a language text file under the resources path, then
' loads that file's numbered "Comments" entries into an array that GiveLine reads by index. The
' loading happens in InitializeArray, which runs each time ReportType is assigned. LanguageUI or
' ReportLanguage must therefore be set before ReportType for the language choice to take effect.
' The parameterless constructor loads nothing, so every entry stays Nothing until a report type is
' assigned or InitializeArray is called.
Option Strict On
Option Explicit On

Imports BrimevioFileIO

Public Class LanguageDataBase

    Public Enum LanguageSelectionReport
        English
        Estonian
        Finnish
        Swedish
    End Enum
    Public Enum LanguageSelectionUI
        English
        Finnish
        Swedish
    End Enum
    Public Enum Report
        Statics
        Concrete
        Steel
        Summary
        Timber
        Footing
        StaticsUI
        ''' <summary>
        ''' The last four members are aliases that share the value of an earlier member. For
        ''' example, Report3dONG compares equal to Steel and selects the same file, and no code can
        ''' tell an alias from the member it copies.
        ''' </summary>
        Report = Statics
        Report_english = StaticsUI
        Report3dONG = Steel
        TimberreportFI = Timber
    End Enum

    ''' <summary>
    ''' Holds four entries, the same count as LanguageSelectionReport; the next list holds three,
    ''' the same count as LanguageSelectionUI.
    ''' </summary>
    Public ReportLanguages() As String = {CStr(984), CStr(985), CStr(986), CStr(988)}
    Public UILanguages() As String = {CStr(984), CStr(986), CStr(988)}
    ''' <summary>
    ''' Defaults to StaticsUI, so a load before any assignment picks its file by LanguageUI.
    ''' </summary>
    Private _Type As Report = Report.StaticsUI
    Public Property ReportType() As Report
        Get
            Return _Type
        End Get
        Set(ByVal Value As Report)
            _Type = Value
            ' Reloads at once, so even reassigning the current value rereads the file.
            InitializeArray()
        End Set
    End Property
    ''' <summary>
    ''' These two are plain fields and trigger no reload: changing one alone rereads nothing, so
    ''' assign ReportType or call InitializeArray afterwards.
    ''' </summary>
    Public LanguageUI As LanguageSelectionUI = LanguageSelectionUI.English

    Public ReportLanguage As LanguageSelectionReport = LanguageSelectionReport.English
    Private _LanguageFile As String = ""
    Public Property LanguageFile() As String
        Get
            Return _LanguageFile
        End Get
        Set(ByVal Value As String)
            _LanguageFile = Value
        End Set
    End Property

    Private Property Comments() As String()
        Get
            Return CommentsValues
        End Get
        Set(ByVal Value As String())
            CommentsValues = Value
        End Set
    End Property
    ''' <summary>
    ''' Has indices 0 to 2000. The loader writes from 1 upward, so index 0 stays Nothing, and a file
    ''' that reaches key C2001 throws IndexOutOfRangeException.
    ''' </summary>
    Private CommentsValues(2000) As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal OutReport As Report)
        ReportType = OutReport

        InitializeArray()
    End Sub

    ''' <summary>
    ''' Returns the entry stored for key "C" &amp; LineNumber; for example, GiveLine(12) gives the
    ''' value of C12. Numbers never loaded return Nothing, and numbers outside 0 to 2000 throw.
    ''' </summary>
    Function GiveLine(ByVal LineNumber As Integer) As String
        GiveLine = Comments(LineNumber)
    End Function

    Sub InitializeArray()
        ' Resets the path on every call. The file name chosen below is appended directly, with no
        ' separator added.
        LanguageFile = clsPaths.GetResourcesPath

        'UI-language and Report-languages (Statics) have separate files names when selecting the file
        If ReportType = Report.StaticsUI Then
            Select Case LanguageUI
                Case LanguageSelectionUI.English
                    LanguageFile &= "StaticsUIEnglish.txt"
                Case LanguageSelectionUI.Finnish
                    LanguageFile &= "StaticsUIFinnish.txt"
                Case LanguageSelectionUI.Swedish
                    LanguageFile &= "StaticsUISwedish.txt"
            End Select
        Else
            ' Every ReportType other than StaticsUI lands in this branch and chooses by
            ' ReportLanguage. For example, Timber with Finnish gives the resources path followed
            ' by TReportFinnish.txt.
            Select Case ReportLanguage
                Case LanguageSelectionReport.English
                    If ReportType = Report.Concrete Then
                        LanguageFile &= "CReportEnglish.txt"
                    ElseIf ReportType = Report.Steel Then
                        LanguageFile &= "SReportEnglish.txt"
                    ElseIf ReportType = Report.Statics Then
                        LanguageFile &= "StaticsReportEnglish.txt"
                    ElseIf ReportType = Report.Summary Then
                        LanguageFile &= "SummaryReportEnglish.txt"
                    ElseIf ReportType = Report.Timber Then
                        LanguageFile &= "TReportEnglish.txt"
                    ElseIf ReportType = Report.Footing Then
                        LanguageFile &= "FReportEnglish.txt"
                    End If
                Case LanguageSelectionReport.Finnish
                    If ReportType = Report.Concrete Then
                        LanguageFile &= "CReportFinnish.txt"
                    ElseIf ReportType = Report.Steel Then
                        LanguageFile &= "SReportFinnish.txt"
                    ElseIf ReportType = Report.Statics Then
                        LanguageFile &= "StaticsReportFinnish.txt"
                    ElseIf ReportType = Report.Summary Then
                        LanguageFile &= "SummaryReportFinnish.txt"
                    ElseIf ReportType = Report.Timber Then
                        LanguageFile &= "TReportFinnish.txt"
                    ElseIf ReportType = Report.Footing Then
                        LanguageFile &= "FReportFinnish.txt"
                    End If
                Case LanguageSelectionReport.Swedish
                    If ReportType = Report.Concrete Then
                        LanguageFile &= "CReportSwedish.txt"
                    ElseIf ReportType = Report.Steel Then
                        LanguageFile &= "SReportSwedish.txt"
                    ElseIf ReportType = Report.Statics Then
                        LanguageFile &= "StaticsReportSwedish.txt"
                    ElseIf ReportType = Report.Summary Then
                        LanguageFile &= "SummaryReportSwedish.txt"
                    ElseIf ReportType = Report.Timber Then
                        LanguageFile &= "TReportSwedish.txt"
                    ElseIf ReportType = Report.Footing Then
                        LanguageFile &= "FReportSwedish.txt"
                    End If
                Case LanguageSelectionReport.Estonian
                    If ReportType = Report.Concrete Then
                        LanguageFile &= "CReportEstonian.txt"
                    ElseIf ReportType = Report.Steel Then
                        LanguageFile &= "SReportEstonian.txt"
                    ElseIf ReportType = Report.Statics Then
                        LanguageFile &= "StaticsReportEstonian.txt"
                    ElseIf ReportType = Report.Summary Then
                        LanguageFile &= "SummaryReportEstonian.txt"
                    ElseIf ReportType = Report.Timber Then
                        LanguageFile &= "TReportEstonian.txt"
                    ElseIf ReportType = Report.Footing Then
                        LanguageFile &= "FReportEstonian.txt"
                    End If
            End Select

        End If

        'Read language file to array
        Dim Language As New IniFile(LanguageFile)
        Dim flag As String = ""
        ' Keys start at C1, not C0.
        Dim i As Integer = 1

        ' Reads C1, C2 and so on until the first key that yields an empty string. A gap in the
        ' numbering therefore ends the load and later keys are ignored, and a file lacking C1
        ' stores nothing. Entries above the last key read keep whatever an earlier load stored
        ' there.
        Do
            flag = Language.GetString("Comments", "C" & CStr(i), "")
            If flag <> "" Then
                Comments(i) = flag
            End If
            i += 1
        Loop Until flag = ""
    End Sub

End Class
