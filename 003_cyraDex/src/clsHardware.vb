Imports System.Net.NetworkInformation

''' <summary>
''' Facts about this machine that are stored with its records (the time attendance log keeps the
''' MAC address of the machine that clocked).
''' </summary>
Public Class clsHardware

    ''' <summary>
    ''' The MAC address of the first working network card that is not the loopback, as twelve hex
    ''' digits; "" when there is none.
    ''' </summary>
    Public Shared Function GetMACAddress() As String
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If nic.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
            If nic.OperationalStatus <> OperationalStatus.Up Then Continue For
            Dim szMac As String = nic.GetPhysicalAddress().ToString()
            If szMac <> "" Then Return szMac
        Next
        Return ""
    End Function

End Class
