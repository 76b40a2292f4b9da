' Stand-in for BrimevioLicense.clsLicenseInformation of the outside licence manager client: the
' description of a granted licence. The stand-in server grants none, so none is ever made.

Public Class clsLicenseInformation
    Public SummaryText As String = ""
    Public ActivationKey As String = ""
    Public Expiration As String = ""
    Public DaysLeft As Integer = 0
End Class
