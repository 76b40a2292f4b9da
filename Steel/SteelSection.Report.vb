' Builds the section's HTML report, either clearing it or appending a pass or fail verification
' bar. It also declares private holders for per-point stress values and per-element plate data,
' and an enum that tells internal elements from outstand ones.
Imports ZenneVan
Imports JalmeTra
Imports JigiFileIO

Partial Public Class SteelSection

    '-------Other properties

    Public Sub ClearReport()
        ' Resets the accumulated report text, so the next WriteToReport call starts a fresh
        ' report.
        Me.Report = ""
    End Sub

    Public Sub PrintVerificationBar(ByVal Verified As Boolean, ByVal Message As String)
        If Verified Then
            WriteToReport("<table width='" & CStr(PageWidth) & "' cellpadding='5' cellspacing='0' style='border-top-style: solid; border-bottom-style: solid; border-width: 1px; border-color: #000000'>")
            ' The relative Report folder is appended directly to the resources path, so that path
            ' must end with a separator.
            WriteToReport("<tr><td height='55'><img src='" & clsPaths.GetResourcesPath() & "Report\OK.png' height='50' alt='OK'></td>")
            WriteToReport("<td><i>" & LDB.GiveLine(205) & ": <i>" & Message & "</i></td></tr>")
            WriteToReport("</table>")
        End If
        If Not Verified Then
            WriteToReport("<table width='" & CStr(PageWidth) & "' cellpadding='5' cellspacing='0' style='border-top-style: solid; border-bottom-style: solid; border-width: 1px; border-color: #000000'>")
            WriteToReport("<tr><td height='55'><img src='" & clsPaths.GetResourcesPath() & "Report\NotOK.png' height='50' alt='NOTOK'></td>")
            WriteToReport("<td><i>" & LDB.GiveLine(206) & ": <i>" & Message & "</i></td></tr>")
            WriteToReport("</table>")
        End If
    End Sub

    ''' <summary>
    ''' Holds one stress-check point: its location, thickness, stress components and combined von
    ''' Mises value.
    ''' </summary>
    Private Class VonMisesPoints
        Public VonMises As Double
        Public Point As New clsPoint2D
        Public t As Double
        Public Name As String
        Public Number As Integer
        Public sigmaN As Double
        Public sigmaMy As Double
        Public sigmaMz As Double
        Public tauII As Double
        Public tauT As Double
        Public tauTorsion As Double
    End Class

    ''' <summary>
    ''' Holds one plate element between two 3D points, with its ratio, class and the formula text
    ''' behind it.
    ''' </summary>
    Private Class SectionElement
        Public StartPoint As clsPoint3D
        Public EndPoint As clsPoint3D
        Public alpha As Double
        Public c As Double
        Public t As Double
        Public w As Double
        Public ctRatio As Double
        Public ClassOfPart As Double
        Public ClassFormula As String
        Public EtaPlus As Double
        Public det1 As Double
        Public det2 As Double
        Public Name As String
        Public Type As CrossSectionElementType
    End Class

    'And finaly some enumeratores
    Public Enum CrossSectionElementType
        Internal
        Outstand
    End Enum


End Class
