''' <summary>
''' Opens a manual activation web page in the default browser, with the caller's current and
''' previous activation keys in the query. The user name, phone and email come from the LICENSE
''' section of the settings file, and the host ID comes from the license manager. Each value is
''' passed through ParseURLCharacters before it is added to the query string. The Close button only
''' closes the form.
''' </summary>
Public Class frmManualActivationLaunch
    Private _sActivationKey As String = ""
    Public Property ActivationKey() As String
        Get
            Return _sActivationKey
        End Get
        Set(ByVal value As String)
            _sActivationKey = value
        End Set
    End Property

    Private _sPreviousActivationKey As String = ""
    Public Property PreviousActivationKey() As String
        Get
            Return _sPreviousActivationKey
        End Get
        Set(ByVal value As String)
            _sPreviousActivationKey = value
        End Set
    End Property

    Private Sub LinkLabel_ManualActivation_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_ManualActivation.LinkClicked
        ' The settings file is read from the application data folder, and any missing entry
        ' defaults to an empty string.
        Dim ini As New BrimevioFileIO.IniFile(BrimevioFileIO.clsPaths.GetApplicationDataFolder() & "settings.txt")
        Dim User As String = ini.GetString("LICENSE", "User", "")
        Dim Telephone As String = ini.GetString("LICENSE", "Telephone", "")
        Dim Email As String = ini.GetString("LICENSE", "Email", "")

        ' Process.Start with a URL opens it in the system's default browser. Set ActivationKey and
        ' PreviousActivationKey before the link is clicked, because they are read at that moment.
        Process.Start("http://203.0.113.10/WebStoreActivation/ManualActivation.aspx?name=" & BrimevioFileIO.clsPaths.ParseURLCharacters(User, True, True) & _
            "&phone=" & BrimevioFileIO.clsPaths.ParseURLCharacters(Telephone, True, True) & _
            "&email=" & BrimevioFileIO.clsPaths.ParseURLCharacters(Email, True, True) & "&hostid=" & BrimevioFileIO.clsPaths.ParseURLCharacters(BrimevioLicense.Manager.GetHostID(), True, True) & "&activationkey=" & BrimevioFileIO.clsPaths.ParseURLCharacters(ActivationKey, True, True) & _
            "&previousactivationkey=" & BrimevioFileIO.clsPaths.ParseURLCharacters(PreviousActivationKey, True, True))
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
