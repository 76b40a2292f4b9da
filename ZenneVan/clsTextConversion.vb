Imports System.Globalization

''' <summary>
''' Text conversions used by the input boxes and the reports. All members are Shared.
''' </summary>
Public Class clsTextConversion

    ''' <summary>
    ''' Reads a number written with "," or "." as decimal mark ("1,5" and "1.5" both give 1.5).
    ''' Empty text, a lone "-" or any other text that is not a number gives 0; it never throws,
    ''' because it is called while the user is still typing.
    ''' </summary>
    Public Shared Function StringToDouble(ByVal sValue As String) As Double
        Dim nResult As Double = 0
        If sValue Is Nothing Then Return 0
        Dim sText As String = sValue.Trim().Replace(","c, "."c)
        If Double.TryParse(sText, NumberStyles.Float, CultureInfo.InvariantCulture, nResult) = False Then
            nResult = 0
        End If
        Return nResult
    End Function

    ''' <summary>
    ''' Escapes a name for use as HTML text: &amp; &lt; &gt; and quotes.
    ''' </summary>
    Public Shared Function NameToHtml(ByVal sName As String) As String
        If sName Is Nothing Then Return ""
        Return sName.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;") _
                    .Replace("""", "&quot;").Replace("'", "&#39;")
    End Function

End Class
