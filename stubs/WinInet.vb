' Stand-in for wininet.dll's InternetGetConnectedState, which has no library under Mono (its Declare
' in webmodule.vb is gone, so webmodule's call binds here). It answers whether this machine has a
' network interface up other than loopback, and sets lpdwFlags as wininet does:
' INTERNET_CONNECTION_LAN (&H2) for a connection, INTERNET_CONNECTION_OFFLINE (&H20) for none.
Imports System.Net.NetworkInformation

Module WinInet

    Private Const INTERNET_CONNECTION_LAN As Integer = &H2
    Private Const INTERNET_CONNECTION_OFFLINE As Integer = &H20

    Public Function InternetGetConnectedState(ByRef lpdwFlags As Integer, ByVal dwReserved As Integer) As Boolean
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If nic.OperationalStatus = OperationalStatus.Up AndAlso
               nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                lpdwFlags = INTERNET_CONNECTION_LAN
                Return True
            End If
        Next
        lpdwFlags = INTERNET_CONNECTION_OFFLINE
        Return False
    End Function

End Module
