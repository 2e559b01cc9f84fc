Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports Verify_Net_Test
Imports Xunit

Public Class TcpTests

    ''' <summary>
    ''' A BlockingCollection lets Take and TryTake wait for a Disconnected event raised on any
    ''' thread.
    ''' </summary>
    Private ReadOnly Disconnects As New BlockingCollection(Of TCP.ERROR_CODE)

    ''' <summary>
    ''' Index is ByRef to match the signature of TCP's Disconnected event.
    ''' </summary>
    Private Sub OnDisconnected(ByRef Index As Integer, ByVal Err As TCP.ERROR_CODE)
        Disconnects.Add(Err)
    End Sub

    <Fact>
    Public Sub Connect_without_the_authorization_is_refused_and_connects_nothing()
        Dim Listener As New TcpListener(IPAddress.Parse("127.0.0.5"), 2525)
        Listener.Start()
        Dim Control As New TCP With {.Server = "127.0.0.5", .Port = 2525}
        Dim Shown As String = Nothing
        ' Connect shows a modal message box. This timer finds it inside that modal loop, keeps its
        ' text and closes it so Connect can return.
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    Dim Box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(Open) Open.GetType().Name = "MessageBoxForm")
                                    If Box Is Nothing Then Exit Sub
                                    Closer.Stop()
                                    ' Mono's message box keeps its text in this field.
                                    Shown = CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box))
                                    Box.Close()
                                End Sub
        Closer.Start()

        Control.Connect()

        Assert.Equal("Not allowed to use this control!", Shown)
        Threading.Thread.Sleep(200)
        ' No pending connection shows that the refused Connect never reached the listener.
        Assert.False(Listener.Pending())
        Listener.Stop()
    End Sub

    <Fact>
    Public Sub A_control_that_never_connected_verifies_nothing_and_still_disconnects()
        ' A control that never connected reports every address as unverified.
        Assert.False(New TCP().VerifyEmail("hoe@verify.test"))

        Dim Forced As New TCP
        AddHandler Forced.Disconnected, AddressOf OnDisconnected
        ' ForceDisconnect succeeds and raises NO_ERROR even with no connection.
        Assert.True(Forced.ForceDisconnect())
        Assert.Equal(TCP.ERROR_CODE.NO_ERROR, Disconnects.Take())

        Dim Quitting As New TCP With {.ServerTO = 1}
        AddHandler Quitting.Disconnected, AddressOf OnDisconnected
        Dim Clock As Stopwatch = Stopwatch.StartNew()
        Quitting.Disconnect()
        Dim Err As TCP.ERROR_CODE
        ' With no server to answer, Disconnect ends in SERVER_TIMED_OUT. The 1.5 to 4 second range
        ' below pins how long it waits with ServerTO set to 1.
        Assert.True(Disconnects.TryTake(Err, 5000))
        Assert.Equal(TCP.ERROR_CODE.SERVER_TIMED_OUT, Err)
        Assert.InRange(Clock.Elapsed.TotalSeconds, 1.5, 4)
        Assert.False(Quitting.VerifyEmail("hoe@verify.test"))
    End Sub

    <Fact>
    Public Sub The_socket_sends_and_raises_what_arrives()
        Dim Listener As New TcpListener(IPAddress.Parse("127.0.0.5"), 2526)
        Listener.Start()
        Dim Socket As New SDSocket
        ' Disconnect before any Connect must be a harmless no-op.
        Socket.Disconnect()
        Dim Arrived As New BlockingCollection(Of String)
        AddHandler Socket.DataArrived, Sub(Sender As SDSocket, Data As String) Arrived.Add(Data)

        Socket.Connect("127.0.0.5", 2526)
        Using Server As TcpClient = Listener.AcceptTcpClient(), Reader As New StreamReader(Server.GetStream())
            ' The four bytes are the ASCII text "220" followed by a line feed, as the assertion
            ' below expects.
            Server.GetStream().Write({50, 50, 48, 10}, 0, 4)
            Dim Greeting As String = Nothing
            Assert.True(Arrived.TryTake(Greeting, 5000))
            Assert.Equal("220" & vbLf, Greeting)
            Assert.True(Socket.IsConnected)

            Socket.SendData(Socket.StringToBytes("helo verify.test" & vbCrLf))
            Assert.Equal("helo verify.test", Reader.ReadLine())
            Socket.Disconnect()
            ' ReadLine returns Nothing once the client side has closed the connection.
            Assert.Null(Reader.ReadLine())
        End Using
        Listener.Stop()
    End Sub

End Class
