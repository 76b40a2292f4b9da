' Stand-in for BrimevioLicense.clsNetworkAdapter of the outside licence manager client: the host id
' of this machine (Manager.GetHostID returns the same).

Imports System.Net.NetworkInformation

Public Class clsNetworkAdapter

    'Hardware address of the first network adapter that has one (lower-case hex), else a number made from the machine name
    Public Shared Function GetHostID() As String
        Try
            For Each oAdapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If oAdapter.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
                Dim sAddress As String = oAdapter.GetPhysicalAddress().ToString().ToLower()
                If sAddress.Trim("0"c) <> "" Then Return sAddress
            Next
        Catch ex As Exception
        End Try
        Dim nHash As UInteger = 2166136261UI
        For Each c As Char In Environment.MachineName.ToLower()
            nHash = CUInt((CULng(nHash Xor AscW(c)) * 16777619UL) And &HFFFFFFFFUL)
        Next
        Return nHash.ToString("x8")
    End Function

End Class
