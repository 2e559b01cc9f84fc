Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' The TCP client that TCP.vb talks to its server through. Connect opens the connection and
''' starts a receiving thread, which raises DataArrived with each piece of text that arrives.
''' </summary>
Public Class SDSocket

    Private mClient As TcpClient

    Public Event DataArrived(ByVal sender As SDSocket, ByVal data As String)

    Public Sub Connect(ByVal host As String, ByVal port As Integer)
        mClient = New TcpClient(host, port)
        Dim Receiver As New Thread(AddressOf ReceiveData)
        Receiver.IsBackground = True
        Receiver.Start(mClient.GetStream())
    End Sub

    Public ReadOnly Property IsConnected() As Boolean
        Get
            Return mClient IsNot Nothing AndAlso mClient.Connected
        End Get
    End Property

    Public Sub SendData(ByVal data() As Byte)
        mClient.GetStream().Write(data, 0, data.Length)
    End Sub

    Public Function StringToBytes(ByVal text As String) As Byte()
        Return Encoding.ASCII.GetBytes(text)
    End Function

    ''' <summary>
    ''' Closes the connection; on a socket that never connected it does nothing.
    ''' </summary>
    Public Sub Disconnect()
        If mClient Is Nothing Then Exit Sub
        mClient.Close()
        mClient = Nothing
    End Sub

    ''' <summary>
    ''' Reads until the server closes the connection or Disconnect closes it here.
    ''' </summary>
    Private Sub ReceiveData(ByVal stream As Object)
        Dim Buffer(4095) As Byte, Count As Integer
        Do
            Try
                Count = CType(stream, NetworkStream).Read(Buffer, 0, Buffer.Length)
            Catch Exc As Exception When TypeOf Exc Is IOException OrElse TypeOf Exc Is ObjectDisposedException
                Exit Do
            End Try
            If Count = 0 Then Exit Do
            RaiseEvent DataArrived(Me, Encoding.ASCII.GetString(Buffer, 0, Count))
        Loop
    End Sub

End Class
