Imports JigiFileIO

Partial Public Class TrussJoint

    ''' <summary>
    ''' Members take implicit values X=0 through KT=5, so reordering or inserting one changes any
    ''' layout stored as an integer. The names after KT are other names the callers use.
    ''' </summary>
    Public enum jointTypes as integer
        X
        T
        Y
        K
        N
        KT
        K_T = KT
        KJoint = K
        NJoint = N
        yJoint = Y
    End Enum

    ''' <summary>
    ''' Adds a OK bar with a description as HTML to Report
    ''' </summary>
    ''' <param name="Verified">Is it OK</param>
    ''' <param name="Message">Description</param>
    Public Sub PrintVerificationBar(ByVal Verified As Boolean, ByVal Message As String)
        'PAge width for html table
        If Verified = True Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='5' cellspacing='0' style='border-top-style: solid; border-bottom-style: solid; border-width: 1px; border-color: #000000'>")
            ' The image path is plain concatenation, so the resources path needs a trailing
            ' separator.
            WriteToReport("<tr><td height='55'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\OK.png' height='50' alt='OK'></td>")
            ' LDB must be set before calling, or this throws NullReferenceException.
            WriteToReport("<td><i>" & LDB.GiveLine(205) & ": <i>" & Message & "</i></td></tr>")
            WriteToReport("</table>")
        End If
        ' Exactly one bar is written per call.
        If Verified = False Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='5' cellspacing='0' style='border-top-style: solid; border-bottom-style: solid; border-width: 1px; border-color: #000000'>")
            WriteToReport("<tr><td height='55'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\NotOK.png' height='50' alt='NOTOK'></td>")
            WriteToReport("<td><i>" & LDB.GiveLine(206) & ": <i>" & Message & "</i></td></tr>")
            WriteToReport("</table>")
        End If

    End Sub

End Class
