' Shows one of four localized license messages, chosen by whether the license is a subscription
' and whether one exists. When a license exists, the remaining days are added to the message.
' Callers must set oLanguage, HasLicense, SubScription and DaysRemaining before the form loads,
' because Load reads them. The activate button runs activation on its own thread.
Imports System.Threading
Public Class frmLicenseIsExpiring
    Private _bHasLicense As Boolean = False
    Public oLanguage As JalmeTra.LanguageDataBase
    Private _bSubScription As Boolean = False
    ''' <summary>
    ''' The Integer 0 is implicitly converted, so the default text is "0".
    ''' </summary>
    Private _sDaysRemaining As String = 0
    Private Sub frmLicenseIsExpiring_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Button_ActivateLicense.Text = oLanguage.GiveLine(974)

        If Not SubScription Then
            If Not _bHasLicense Then
                '//No Fly-out License
                lblMessage.Text = oLanguage.GiveLine(1002)
                Exit Sub
            Else
                lblMessage.Text = oLanguage.GiveLine(1003) + " " + DaysRemaining.ToString + " " + oLanguage.GiveLine(1006)
                Exit Sub
            End If
        Else
            If Not _bHasLicense Then
                '//No Subscription License
                lblMessage.Text = oLanguage.GiveLine(1004)
                Exit Sub
            Else
                lblMessage.Text = oLanguage.GiveLine(1005) + " " + DaysRemaining.ToString + " " + oLanguage.GiveLine(1006)
                Exit Sub
            End If
        End If

    End Sub
    Public Property HasLicense() As Boolean
        Get
            Return _bHasLicense
        End Get
        Set(ByVal value As Boolean)
            _bHasLicense = value
        End Set
    End Property
    Public Property SubScription() As Boolean
        Get
            Return _bSubScription
        End Get
        Set(ByVal value As Boolean)
            _bSubScription = value
        End Set
    End Property
    Public Property DaysRemaining() As String
        Get
            Return _sDaysRemaining
        End Get
        Set(ByVal value As String)
            _sDaysRemaining = value
        End Set
    End Property
    Private Sub ActivateSub()
        Dim fAbout As New frmAbout
        fAbout.ActivateLicense()
    End Sub
    Private Sub Button_ActivateLicense_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ActivateLicense.Click
        Dim oActivationThread As New Thread(AddressOf ActivateSub)
        ' Windows Forms code on the new thread needs a single-threaded apartment, which must be
        ' set before Start.
        oActivationThread.SetApartmentState(ApartmentState.STA)
        oActivationThread.Start()
        ' The form closes at once, while activation keeps running on its own thread.
        Me.Close()
    End Sub
End Class
