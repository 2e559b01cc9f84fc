Imports System.Net
Imports System.Net.NetworkInformation

''' <summary>
''' This machine's network settings, as the .NET framework reports them, for DnsQuery.GetDefaultNS.
''' </summary>
Public Class GetNetworkParameters

    ''' <summary>
    ''' The DNS server addresses of every network interface, as text, in the order reported.
    ''' </summary>
    Public Function GetDnsServers() As ArrayList
        Dim Servers As New ArrayList
        For Each Adapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            For Each Server As IPAddress In Adapter.GetIPProperties().DnsAddresses
                Servers.Add(Server.ToString())
            Next
        Next
        Return Servers
    End Function

End Class
