' Stand-in for BrimevioLicense.clsNetworkAdapter of the outside licence manager client: the host id
' of this machine (Manager.GetHostID returns the same).

Imports System.Net.NetworkInformation

Public Class clsNetworkAdapter

    'Hardware address of the first network adapter that has one (lower-case hex)
    Public Shared Function GetHostID() As String
        For Each oAdapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If oAdapter.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
            Dim sAddress As String = oAdapter.GetPhysicalAddress().ToString().ToLower()
            If sAddress.Trim("0"c) <> "" Then Return sAddress
        Next
        Return ""
    End Function

End Class
