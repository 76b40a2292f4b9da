''' <summary>
''' Holds one report's two paths, a ratio and four descriptive text fields.
''' </summary>
Structure ReportInformation

    Dim ReportPath As String

    Dim SimpleReportPath As String

    Dim Ratio As Double

    Dim Design As String

    Dim Direction As String

    Dim Combination As String

    Dim FullSection As String
End Structure
