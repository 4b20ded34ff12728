' Stand-in for Windows Management Instrumentation (GetObject("winmgmts:")), which exists only on
' Windows: under Mono, Visual Basic's GetObject throws "Cannot create ActiveX component". This
' GetObject stands in the program's root namespace, so the program's calls bind to it unchanged.
' Its "winmgmts:" object answers the one query the program asks, the network adapters that have a
' MAC address, from this machine's own adapters (System.Net.NetworkInformation).
Imports System.Net.NetworkInformation

Public Module WmiStandIn
    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If PathName <> "winmgmts:" Then Return Interaction.GetObject(PathName, [Class])
        Return New WmiService
    End Function
End Module

Public Class WmiService
    Public Function ExecQuery(ByVal strQuery As String) As Object
        If strQuery <> "SELECT * FROM Win32_NetworkAdapter WHERE MACAddress IS NOT NULL" Then
            Throw New NotSupportedException("WMI stand-in: " & strQuery)
        End If
        Dim adapters As New List(Of Win32_NetworkAdapter)
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Dim mac As Byte() = nic.GetPhysicalAddress().GetAddressBytes()
            If mac.Length > 0 And nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                adapters.Add(New Win32_NetworkAdapter With {.MACAddress = String.Join(":", Array.ConvertAll(mac, Function(b) b.ToString("X2"))), .Name = nic.Description})
            End If
        Next
        Return adapters
    End Function
End Class

Public Class Win32_NetworkAdapter
    Public Property MACAddress As String
    Public Property Name As String
End Class
