Public Class frmSplashScreen

    Private Delegate Sub CloseDelegate()
    Private Delegate Sub UpdateStatusDelegate(ByVal Message As String)

    Private Sub frmSplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Set up the dialog text at runtime according to the application's assembly information.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Lbl_Version.Text = My.Application.Info.Version.ToString
        Copyright.Text = My.Application.Info.Copyright
        FadeIn()
        Refresh()
    End Sub

    ''' <summary>
    ''' Blocks the calling thread for about a second, 100 ms per step, while opacity rises in 0.1
    ''' steps from 0. The loop runs past 1.0 so the last step lands at full opacity despite
    ''' floating-point drift.
    ''' </summary>
    Private Sub FadeIn()
        Dim oAlpha As Double
        oAlpha = 0.0
        Do
            Opacity = oAlpha   ' increment value would be less for slower fade
            Refresh()
            System.Threading.Thread.Sleep(100)  ' this is needed to see effect
            oAlpha += 0.1
        Loop Until oAlpha > 1.1
    End Sub
    ''' <summary>
    ''' Uses whole percentages so the steps stay exact: 90, 80 … 10, nine steps of 50 ms. The last
    ''' opacity set is 0.1, just before Close.
    ''' </summary>
    Private Sub FadeOut()
        Dim oAlpha As Integer
        oAlpha = 90
        Do
            Opacity = oAlpha / 100  ' increment value would be less for slower fade
            Refresh()
            System.Threading.Thread.Sleep(50)  ' this is needed to see effect
            oAlpha += -10
        Loop Until oAlpha < 10

    End Sub
    ''' <summary>
    ''' Can be called from any thread. Invoke is synchronous, so the caller waits until the fade and
    ''' Close have run on the form's own thread.
    ''' </summary>
    Public Sub CloseSplash()
        'Already closed (before the first-run trial dialog): its thread has ended
        If Me.InvokeRequired AndAlso Not Me.IsHandleCreated Then Return
        If Me.InvokeRequired Then
            Dim d As New CloseDelegate(AddressOf CloseSplash)
            Me.Invoke(d)
        Else
            FadeOut()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Marshals to the thread that owns the label. Refresh repaints at once because that thread may
    ''' be too busy to process paint messages.
    ''' </summary>
    Public Sub ShowStatus(ByVal message As String)
        If lblStatus.InvokeRequired AndAlso Not lblStatus.IsHandleCreated Then Return
        If lblStatus.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf ShowStatus)
            lblStatus.Invoke(d, New Object() {message})
        Else
            lblStatus.Text = message
            Refresh()
        End If
    End Sub

    Private Sub ApplicationTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplicationTitle.Click

    End Sub
End Class
