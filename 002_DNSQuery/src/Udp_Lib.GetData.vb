Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Partial Public Class Udp_Lib

    ''' <summary>
    ''' Runs on the thread UDP_Send starts: waits for the reply datagram on the same client and
    ''' raises DataArrival with its bytes, or onError when receiving fails. The thread is a
    ''' background one, so a reply that never comes does not keep the program running; Mono
    ''' aborts it at exit, which is no receive error.
    ''' </summary>
    Private Sub GetData()
        Thread.CurrentThread.IsBackground = True
        Dim Remote As IPEndPoint = Nothing, Data() As Byte
        Try
            Data = UDP_Client.Receive(Remote)
        Catch Exc As SocketException
            RaiseEvent onError(Exc.ToString)
            Exit Sub
        End Try
        RaiseEvent DataArrival(Data)
    End Sub

End Class
