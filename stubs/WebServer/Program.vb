' Stand-in for the program's web server (the fixed address in the code). Listens on 127.0.0.1 only,
' serves the news pages (NewsEng.html, NewsFin.html, ...) from a folder and refuses every request of
' the licence web store the way the program reads a refusal:
'   .../GetSubscriptionDays.aspx  -> "NO"               (no subscription)
'   .../Activate.aspx             -> "MESSAGE: ..."     (activation key refused)
'   .../GetTrialActivation.aspx   -> "MESSAGE: ..."     (trial refused)
' At start it points the program at itself: [SETTINGS] ActivationDomain in the program's settings.txt.
' Usage: WebServer.exe [port (8321)] [news folder (news beside this program)]

Imports System.IO
Imports System.Net
Imports System.Text

Module Program

    Sub Main(ByVal args() As String)
        Dim nPort As Integer = 8321
        If args.Length > 0 Then nPort = CInt(args(0))
        Dim sNewsFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "news")
        If args.Length > 1 Then sNewsFolder = Path.GetFullPath(args(1))

        Dim sAddress As String = "http://127.0.0.1:" & nPort & "/"
        Dim oListener As New HttpListener
        oListener.Prefixes.Add(sAddress)
        oListener.Start()

        Dim oSettings As New BrimevioFileIO.IniFile(BrimevioFileIO.clsPaths.GetApplicationDataFolder() & "settings.txt")
        oSettings.WriteString("SETTINGS", "ActivationDomain", sAddress)
        Console.WriteLine("Serving " & sNewsFolder & " at " & sAddress)

        Do
            Dim oContext As HttpListenerContext = oListener.GetContext()
            Try
                Answer(oContext, sNewsFolder)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal oContext As HttpListenerContext, ByVal sNewsFolder As String)
        Dim sPage As String = oContext.Request.Url.AbsolutePath.ToLower
        Dim sType As String = "text/plain"
        Dim arrBody() As Byte
        Console.WriteLine(oContext.Request.HttpMethod & " " & oContext.Request.Url.PathAndQuery)

        If sPage.EndsWith("/getsubscriptiondays.aspx") Then
            arrBody = Encoding.UTF8.GetBytes("NO")
        ElseIf sPage.EndsWith("/activate.aspx") Then
            arrBody = Encoding.UTF8.GetBytes("MESSAGE: activation refused")
        ElseIf sPage.EndsWith("/gettrialactivation.aspx") Then
            arrBody = Encoding.UTF8.GetBytes("MESSAGE: trial refused")
        Else
            Dim sFile As String = Path.Combine(sNewsFolder, Path.GetFileName(oContext.Request.Url.AbsolutePath))
            If File.Exists(sFile) = False Then
                oContext.Response.StatusCode = 404
                oContext.Response.Close()
                Return
            End If
            arrBody = File.ReadAllBytes(sFile)
            If sFile.ToLower.EndsWith(".html") Then sType = "text/html; charset=utf-8"
        End If

        oContext.Response.ContentType = sType
        oContext.Response.ContentLength64 = arrBody.Length
        oContext.Response.OutputStream.Write(arrBody, 0, arrBody.Length)
        oContext.Response.Close()
    End Sub

End Module
