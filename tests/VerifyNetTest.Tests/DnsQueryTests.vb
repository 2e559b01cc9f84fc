Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Verify_Net_Test
Imports Xunit

Public Class DnsQueryTests

    ''' <summary>
    ''' Sends one query and waits for Finished: its message and whether it failed. Settle is how
    ''' many milliseconds more to wait, checking that no second Finished follows.
    ''' </summary>
    Private Shared Function Ask(ByVal Query As DnsQuery, ByVal Name As String, ByVal Type As DnsQuery.QueryType, ByVal Server As String, Optional ByVal Settle As Integer = 0) As (Message As String, Failed As Boolean)
        Dim Results As New Concurrent.ConcurrentQueue(Of (Message As String, Failed As Boolean))
        Dim Done As New ManualResetEvent(False)
        ' Each call adds a new handler and none is removed. Handlers from earlier calls on the
        ' same query stay attached but write into their own earlier queues. Assert.Single
        ' therefore sees only this call's reports.
        AddHandler Query.Finished, Sub(Id As String, Text As String, IsError As Boolean)
                                       Results.Enqueue((Text, IsError))
                                       Done.Set()
                                   End Sub
        Query.Query = Name
        Query.Query_Type = Type
        Query.NameServer = Server
        Query.GetDnsQuery()
        Assert.True(Done.WaitOne(10000))
        Thread.Sleep(Settle)
        Return Assert.Single(Results)
    End Function

    <Fact>
    Public Sub Queries_return_the_mail_exchanges_and_addresses()
        Dim Query As New DnsQuery With {.TimeOut = 5}
        ' A successful query reports an empty message with the failure flag False.
        Assert.Equal(("", False), Ask(Query, "verify.test", DnsQuery.QueryType.MX, "127.0.0.1"))
        ' Answers are sorted by preference, so the assertion does not depend on the order the
        ' server lists them in.
        Dim Exchanges = Query.Response.Answers.Cast(Of DnsQuery.MXAnswer).OrderBy(Function(Answer) Answer.Preference).
            Select(Function(Answer) (Answer.MailExchange, Answer.Preference))
        Assert.Equal({("mx1.verify.test", 10), ("mx2.verify.test", 20)}, Exchanges)
        ' Only mx1 has an address record in the additional section, so exactly one HostAnswer is
        ' expected there.
        Dim Additional = Assert.IsType(Of DnsQuery.HostAnswer)(Assert.Single(Query.Response.Additionals))
        Assert.Equal(("mx1.verify.test", "127.0.0.25"), (Additional.Name, Additional.IP))

        Assert.Equal(("", False), Ask(Query, "mx1.verify.test", DnsQuery.QueryType.Host, "127.0.0.1"))
        Assert.Equal("127.0.0.25", Assert.IsType(Of DnsQuery.HostAnswer)(Assert.Single(Query.Response.Answers)).IP)
    End Sub

    <Fact>
    Public Sub Queries_that_cannot_be_answered_say_why()
        Assert.Equal(("No hostname/address was specified", True), Ask(New DnsQuery, "", DnsQuery.QueryType.MX, "127.0.0.1"))
        ' A single space counts as no server at all, so the check does not accept a blank name.
        Assert.Equal(("No dns server was specified", True), Ask(New DnsQuery, "verify.test", DnsQuery.QueryType.MX, " "))

        ' A 2000 ms settle leaves time for a second Finished after the failed send.
        Assert.Equal(("Unknown error occurred", True), Ask(New DnsQuery With {.TimeOut = 1}, "verify.test", DnsQuery.QueryType.MX, "::1", 2000))

        ' The server answers only after the timeout.
        Using Server As New UdpClient(New IPEndPoint(IPAddress.Parse("127.0.0.4"), 53))
            Dim Answering As New Thread(Sub()
                                            Dim Client As IPEndPoint = Nothing
                                            Dim Reply() As Byte = Server.Receive(Client)
                                            ' Sets QR on the echoed query so it reads as a
                                            ' response. It is then held for 2.5 s, longer than
                                            ' TimeOut 2.
                                            Reply(2) = Reply(2) Or CByte(&H80)
                                            Thread.Sleep(2500)
                                            Server.Send(Reply, Reply.Length, Client)
                                        End Sub)
            Answering.Start()
            Dim Clock As Stopwatch = Stopwatch.StartNew()
            Assert.Equal(("Could not establish a connection with dns server, timed out while waiting to connect to server", True),
                         Ask(New DnsQuery With {.TimeOut = 2}, "verify.test", DnsQuery.QueryType.MX, "127.0.0.4", 1500))
            ' The timeout at about 2 s plus the 1.5 s settle gives about 3.5 s. The lower bound of
            ' 3 fails if the timeout fires well before its 2 seconds.
            Assert.InRange(Clock.Elapsed.TotalSeconds, 3, 5.5)
        End Using
    End Sub

    <Fact>
    Public Sub The_default_name_server_is_the_first_one_listed()
        Dim Servers As ArrayList = New GetNetworkParameters().GetDnsServers()
        ' GetDefaultNS should return the first address GetDnsServers lists, or an empty string
        ' when it lists none.
        Assert.Equal(If(Servers.Count = 0, "", Servers(0)), New DnsQuery().GetDefaultNS())
    End Sub

End Class
