' Sends a UDP datagram through the one UdpClient held by this instance, then starts a new thread
' running GetData so the caller does not wait. Any exception from the send or the thread start is
' raised as the onError event with the exception text, not thrown.
Imports System.Net.Sockets
Imports System.Threading
Partial Public Class Udp_Lib

    Dim UDP_Client As New UdpClient

    Public Sub UDP_Send(ByVal Host As String, ByVal Port As Integer, ByVal Data() As Byte)
        Try
            UDP_Client.Send(Data, Data.Length, Host, Port)
            Dim oThread As New Thread(AddressOf GetData)
            oThread.Start()
        Catch Exc As Exception
            RaiseEvent onError(Exc.ToString)
        End Try
    End Sub

    Public Delegate Sub DataArrivalEventHandler(ByVal Data() As Byte)
    Public Delegate Sub onErrorEventHandler(ByVal sMessage As String)

    Public Event DataArrival As DataArrivalEventHandler
    Public Event onError As onErrorEventHandler

End Class
