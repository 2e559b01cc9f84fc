Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

Public Class DNSQueryTests

    ''' <summary>Types a name into the window, presses Go and waits for the result.</summary>
    Private Shared Function Go(ByVal Name As String) As String
        ' Environment variables set here last for the rest of the test process, so later tests see
        ' this value too.
        Environment.SetEnvironmentVariable("NAMESERVER", "127.0.0.1")
        Using Window As New Global.DNSQuery.frmMain
            Window.Show()
            ' Looking controls up by name finds only direct children of the form. A control nested
            ' in a panel gives Nothing, and the next member access throws.
            Window.Controls("txtQuery").Text = Name
            CType(Window.Controls("btnGo"), Button).PerformClick()
            Dim Result As Control = Window.Controls("txtResult")
            Dim Deadline As Date = Now.AddSeconds(10)
            ' DoEvents lets the window process its pending messages while the query runs. After
            ' ten seconds the loop gives up and returns whatever text is there, often empty, so
            ' the assertions fail instead of the test hanging.
            Do While Result.Text = "" AndAlso Now < Deadline
                Application.DoEvents()
                Thread.Sleep(20)
            Loop
            Return Result.Text
        End Using
    End Function

    ''' <summary>
    ''' Runs one query on its own and returns the message Finished reports, after checking that
    ''' no second Finished follows within the next 1.5 seconds.
    ''' </summary>
    Private Shared Function Ask(ByVal Server As String) As String
        Dim Query As New Global.DNSQuery.DnsQuery
        Dim Messages As New Concurrent.ConcurrentQueue(Of String)
        Dim Done As New ManualResetEvent(False)
        ' Finished can be raised on a thread other than the test's. That is why the messages go to
        ' a ConcurrentQueue and completion is signalled through a ManualResetEvent.
        AddHandler Query.Finished, Sub(Id As String, Text As String, Failed As Boolean)
                                       Messages.Enqueue(Text)
                                       Done.Set()
                                   End Sub
        Query.Query = "verify.test"
        Query.Query_Type = Global.DNSQuery.DnsQuery.QueryType.MX
        Query.NameServer = Server
        ' One second, judging by the timeout test: there a reply delayed by 1500 ms must count as
        ' too late.
        Query.TimeOut = 1
        Query.GetDnsQuery()
        Assert.True(Done.WaitOne(5000))
        ' Gives a late reply, or a second failure path, 1.5 s to raise Finished again.
        ' Assert.Single then fails if two messages were queued.
        Thread.Sleep(1500)
        Return Assert.Single(Messages)
    End Function

    ''' <summary>
    ''' Sends the first query Server receives back to its sender, changed by Change, after Delay
    ''' milliseconds.
    ''' </summary>
    Private Shared Sub AnswerOnce(ByVal Server As UdpClient, ByVal Change As Action(Of Byte()), ByVal Delay As Integer)
        ' The query received is sent back as the reply. It already carries the right ID and
        ' question, so Change only has to alter the bytes a test cares about.
        Dim Answering As New Thread(Sub()
                                        Dim Client As IPEndPoint = Nothing
                                        Dim Reply() As Byte = Server.Receive(Client)
                                        Change(Reply)
                                        Thread.Sleep(Delay)
                                        Server.Send(Reply, Reply.Length, Client)
                                    End Sub)
        Answering.Start()
    End Sub

    <Fact>
    Public Sub Go_lists_the_mail_exchanges_and_their_address()
        Dim Result As String = Go("verify.test")

        Assert.Contains("Name:verify.test, MX Record:mx1.verify.test, Preference:10", Result)
        Assert.Contains("Name:verify.test, MX Record:mx2.verify.test, Preference:20", Result)
        Assert.Contains("Name:mx1.verify.test, IP:127.0.0.25", Result)
        Assert.Contains("Response time: ", Result)
    End Sub

    <Fact>
    Public Sub Go_without_a_name_says_so()
        Assert.Equal("No hostname/address was specified", Go("").Trim())
    End Sub

    <Fact>
    Public Sub A_server_that_answers_too_late_ends_in_a_timeout()
        Using Server As New UdpClient(New IPEndPoint(IPAddress.Parse("127.0.0.2"), 53))
            ' Byte 2 holds the QR flag in its top bit. Or-ing 0x80 turns the echoed query into a
            ' response. It arrives after 1500 ms, past the one-second timeout.
            AnswerOnce(Server, Sub(Reply) Reply(2) = Reply(2) Or CByte(&H80), 1500)
            Assert.Equal("Could not establish a connection with dns server, timed out while waiting to connect to server", Ask("127.0.0.2"))
        End Using
    End Sub

    <Fact>
    Public Sub A_send_that_fails_is_reported_once()
        ' Per the test name, sending to the IPv6 loopback fails. Ask's settle time then checks
        ' that this failure is reported exactly once.
        Assert.Equal("Unknown error occurred", Ask("::1"))
    End Sub

    <Fact>
    Public Sub The_default_name_server_is_its_address_alone()
        Environment.SetEnvironmentVariable("NAMESERVER", "127.0.0.1")
        Assert.Equal("127.0.0.1", New Global.DNSQuery.DnsQuery().GetDefaultNS())
    End Sub

    <Fact>
    Public Sub A_reply_to_another_query_is_refused()
        Using Server As New UdpClient(New IPEndPoint(IPAddress.Parse("127.0.0.3"), 53))
            ' Xor with 0xFF flips the high byte of the ID: 0x12 becomes 0xED. The reply then no
            ' longer matches the query that was sent. The QR bit is also left clear.
            AnswerOnce(Server, Sub(Reply) Reply(0) = Reply(0) Xor CByte(&HFF), 0)
            Assert.Equal("Invalid response received from dns server", Ask("127.0.0.3"))
        End Using
    End Sub

End Class
