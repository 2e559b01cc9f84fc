' Builds a DNS query, sends it over UDP to a name server, and parses the reply's answer, authority
' and additional records into MX, NS and host objects. The caller sets Query, Query_Type,
' NameServer, TimeOut and RequestID, then calls GetDnsQuery. That call builds the header and
' question and hands them to udpSendRec, which starts the stopwatch and the one-second timeout
' timer. The reply arrives through oUDP_Socket_DataArrival, which checks the transaction ID,
' stores the bytes in byteData and runs ProcessDnsResponse. That method walks the packet with one
' shared ByRef cursor through getHeader, getQuery and getAnswer. Every outcome is reported through
' the Finished event.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Timers
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports HP_Timer_Lib

Partial Public Class DnsQuery

    ''' <summary>
    ''' On success Message is empty and ErrorOccurred is False, and the parsed records are in
    ''' Response; on any failure ErrorOccurred is True and Message says why.
    ''' </summary>
    Public Event Finished(ByVal RequestID As String, ByVal Message As String, ByVal ErrorOccurred As Boolean)

    ''' <summary>
    ''' Elapsed is raised on a thread-pool thread every Interval, set to 1000 ms in GetDnsQuery, so
    ''' TimeOut is a count of one-second ticks.
    ''' </summary>
    Private WithEvents ToTimer As New System.Timers.Timer
    ''' <summary>
    ''' FixedInfo is passed ByRef as a single Byte, so the function receives the address of that
    ''' byte, or of the first array element when called with FIBytes(0).
    ''' </summary>
    Private Declare Function GetNetworkParams Lib "IPHlpApi.dll" (ByRef FixedInfo As Byte, ByRef pOutBufLen As Integer) As Integer

    ''' <summary>
    ''' Declared WithEvents so the handlers below attach to whatever instance is assigned; setting
    ''' it to Nothing detaches them.
    ''' </summary>
    Private WithEvents oUDP_Socket As Udp_Lib

    ''' <summary>
    ''' byteData holds the raw reply that all the parsing methods read; the three counts are filled
    ''' by getHeader and consumed by ProcessDnsResponse.
    ''' </summary>
    Private strNameServer As String, byteData() As Byte, intAnswer As Integer, intAuthority As Integer, intAdditional As Integer

    Private msQuery As String
    Private mQueryType As QueryType

    Private msRequestID As String
    Private mResponse As DnsResponse
    Private mRawQuery() As Byte
    ''' <summary>
    ''' Two random bytes written by makeHeader; a reply is accepted only if its first two bytes
    ''' match them.
    ''' </summary>
    Private mTransactionId(1) As Byte
    Private mdResponseTime As Double

    Private msLastError As String
    Private mbSocketError As Boolean
    ''' <summary>
    ''' Incremented once per timer tick; with a TimeOut of 0 or less, the first tick already ends
    ''' the query.
    ''' </summary>
    Private miTimeOutCounter As Integer
    Private miTimeOutSetting As Integer
    Private oTimer As New HP_Timer_Lib.HpTimer

#Region "util classes"
    Public Class MXAnswer
        Implements IAnswer
        Private intPreference As Integer, strMailExchange As String, strName As String

        Sub New(ByVal RName As String, ByVal MX As String, ByVal Prefer As Integer)
            strMailExchange = MX
            intPreference = Prefer
            strName = RName
        End Sub

        Public ReadOnly Property Name() As String Implements IAnswer.Name
            Get
                ' Mid is 1-based, so Mid(s, 2) returns the string from its second character on,
                ' dropping the first one.
                Return Mid(strName, 2)
            End Get
        End Property

        Public ReadOnly Property Type() As QueryType Implements IAnswer.Type
            Get
                Return QueryType.MX
            End Get
        End Property

        Public ReadOnly Property MailExchange() As String
            Get
                Return Mid(strMailExchange, 2)
            End Get
        End Property
        Public ReadOnly Property Preference() As Integer
            Get
                Return intPreference
            End Get
        End Property
        Public Overloads Function ToString() As String Implements IAnswer.ToString
            Return "Name:" & Name & ", MX Record:" & MailExchange & ", Preference:" & Preference
        End Function
    End Class

    Public Class NSAnswer
        Implements IAnswer
        Private strNS As String, strName As String
        
        Sub New(ByVal RName As String, ByVal NS As String)
            strNS = NS
            strName = RName
        End Sub

        Public ReadOnly Property Name() As String Implements IAnswer.Name
            Get
                Return Mid(strName, 2)
            End Get
        End Property

        Public ReadOnly Property Type() As QueryType Implements IAnswer.Type
            Get
                Return QueryType.NS
            End Get
        End Property

        Public ReadOnly Property NameServer() As String
            Get
                Return Mid(strNS, 2)
            End Get
        End Property
        Public Overloads Function ToString() As String Implements IAnswer.ToString
            Return "Name:" & Name & ", NS Name:" & NameServer
        End Function
    End Class

    Public Class HostAnswer
        Implements IAnswer
        Private byteIP(3) As Byte, strName As String

        Sub New(ByVal RName As String, ByVal BIP() As Byte, ByVal Index As Integer)
            strName = RName
            ' Takes the four bytes at Index, the IPv4 address in the record data, as a private
            ' copy.
            Array.Copy(BIP, Index, byteIP, 0, 4)
        End Sub

        Public ReadOnly Property Type() As QueryType Implements IAnswer.Type
            Get
                Return QueryType.Host
            End Get
        End Property

        Public ReadOnly Property Name() As String Implements IAnswer.Name
            Get
                Return Mid(strName, 2)
            End Get
        End Property

        Public ReadOnly Property IP() As String
            Get
                Return byteIP(0) & "." & byteIP(1) & "." & byteIP(2) & "." & byteIP(3)
            End Get
        End Property
        Public Overloads Function ToString() As String Implements IAnswer.ToString
            Return "Name:" & Name & ", IP:" & IP
        End Function
    End Class

    Public Class UnknownAnswer
        Implements IAnswer

        Public ReadOnly Property Type() As QueryType Implements IAnswer.Type
            Get
                ' 255 is not a QueryType member; ProcessDnsResponse treats it as the signal to
                ' stop parsing.
                Return 255
            End Get
        End Property
        Public Overloads Function ToString() As String Implements IAnswer.ToString
            Return "Unknown Answer"
        End Function
        Public ReadOnly Property Name() As String Implements IAnswer.Name
            Get
                Return ""
            End Get
        End Property
    End Class

    Public Class DnsResponse
        Private arrRRs() As IAnswer, arrAuthRRs() As IAnswer, arrAdditRRs() As IAnswer
        Public Property Answers() As IAnswer()
            Get
                Return arrRRs
            End Get
            Set(ByVal Value As IAnswer())
                arrRRs = Value
            End Set
        End Property
        Public Property Authorities() As IAnswer()
            Get
                Return arrAuthRRs
            End Get
            Set(ByVal Value As IAnswer())
                arrAuthRRs = Value
            End Set
        End Property
        Public Property Additionals() As IAnswer()
            Get
                Return arrAdditRRs
            End Get
            Set(ByVal Value As IAnswer())
                arrAdditRRs = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Values are the standard DNS record type codes, written into the question and compared
    ''' against each record's type field.
    ''' </summary>
    Public Enum QueryType
        MX = 15
        NS = 2
        Host = 1
    End Enum

    Public Interface IAnswer
        ReadOnly Property Type() As QueryType
        ReadOnly Property Name() As String
        ''' <summary>
        ''' Overloads with the same signature hides Object.ToString rather than overriding it, so
        ''' the record text appears only when called through an IAnswer or concrete-class reference.
        ''' </summary>
        Overloads Function ToString() As String
    End Interface
#End Region

    ''' <summary>
    ''' Number of one-second ticks to wait for a reply before Finished reports a timeout.
    ''' </summary>
    Public Property TimeOut() As Integer
        Get
            Return miTimeOutSetting
        End Get
        Set(ByVal Value As Integer)
            miTimeOutSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Seconds from just before the send until the reply arrived, as measured by oTimer.
    ''' </summary>
    Public Property ResponseTime() As Double
        Get
            Return mdResponseTime
        End Get
        Set(ByVal Value As Double)
            mdResponseTime = Value
        End Set
    End Property

    Public ReadOnly Property Response() As DnsResponse
        Get
            Return mResponse
        End Get
    End Property

    Public Property RequestID() As String
        Get
            Return msRequestID
        End Get
        Set(ByVal sValue As String)
            msRequestID = sValue
        End Set
    End Property

    Public Property NameServer() As String
        Get
            Return strNameServer
        End Get
        Set(ByVal strNS As String)
            strNameServer = strNS
        End Set
    End Property

    Public Property Query_Type() As QueryType
        Get
            Return mQueryType
        End Get
        Set(ByVal eNewValue As QueryType)
            mQueryType = eNewValue
        End Set
    End Property

    Public Property Query() As String
        Get
            Return msQuery
        End Get
        Set(ByVal sValue As String)
            msQuery = sValue
        End Set
    End Property

    ''' <summary>
    ''' Missing input is reported through Finished before this call returns; otherwise the result
    ''' arrives later through Finished, raised from the receive or timer path.
    ''' </summary>
    Public Sub GetDnsQuery()
        mdResponseTime = 0
        miTimeOutCounter = 0

        ToTimer.Interval = 1000
        ' A fresh socket for each query; assigning it replaces the previous instance and so
        ' detaches that instance's handlers.
        oUDP_Socket = New Udp_Lib

        If msQuery = "" Then
            ToTimer.Enabled = False
            RaiseEvent Finished(msRequestID, "No hostname/address was specified", True)
        ElseIf Trim(strNameServer) = "" Then
            ToTimer.Enabled = False
            RaiseEvent Finished(msRequestID, "No dns server was specified", True)
        Else
            ' VB array bounds are upper indexes, hence the -1: a 12-byte header and a 22-byte
            ' question give bound 33, a 34-byte packet.
            Dim head() As Byte = makeHeader(), query() As Byte = makeQuery(msQuery, mQueryType), fin(head.Length + query.Length - 1) As Byte

            Array.Copy(head, 0, fin, 0, head.Length)
            Array.Copy(query, 0, fin, head.Length, query.Length)

            ' 53 is the standard DNS port.
            udpSendRec(strNameServer, 53, fin)
        End If
    End Sub

#Region "forming & processing queries"
    ''' <summary>
    ''' Parses the three record sections in order, advancing loc past each record, and stores the
    ''' result in mResponse. Sections with a zero count keep Nothing arrays, so readers of Response
    ''' must check for Nothing.
    ''' </summary>
    Private Sub ProcessDnsResponse()
        Dim loc As Integer, c As Integer

        ' Start with the DNS header
        Dim Answer As New DnsResponse
        loc = getHeader()

        getQuery(loc)

        If intAnswer > 0 Then
            ReDim Answer.Answers(intAnswer - 1)
            For c = 0 To Answer.Answers.Length - 1
                Answer.Answers(c) = getAnswer(loc)
                ' UnknownAnswer leaves the cursor on the record's type field, so later records
                ' cannot be located. The partial response is stored, with the remaining slots and
                ' sections left Nothing, and it is still reported as success.
                If Answer.Answers(c).Type = 255 Then
                    'End the entire thing if unknown answer
                    mResponse = Answer
                    ToTimer.Enabled = False
                    RaiseEvent Finished(msRequestID, "", False)
                    Exit Sub
                End If
            Next
        End If
        If intAuthority > 0 Then
            ReDim Answer.Authorities(intAuthority - 1)
            For c = 0 To Answer.Authorities.Length - 1
                Answer.Authorities(c) = getAnswer(loc)
                If Answer.Authorities(c).Type = 255 Then
                    'End the entire thing if unknown answer
                    mResponse = Answer
                    ToTimer.Enabled = False
                    RaiseEvent Finished(msRequestID, "", False)
                    Exit Sub
                End If
            Next
        End If
        If intAdditional > 0 Then
            ReDim Answer.Additionals(intAdditional - 1)
            For c = 0 To Answer.Additionals.Length - 1
                Answer.Additionals(c) = getAnswer(loc)
                If Answer.Additionals(c).Type = 255 Then
                    'End the entire thing if unknown answer
                    mResponse = Answer
                    ToTimer.Enabled = False
                    RaiseEvent Finished(msRequestID, "", False)
                    Exit Sub
                End If
            Next
        End If

        mResponse = Answer

        ToTimer.Enabled = False
        RaiseEvent Finished(msRequestID, "", False)
    End Sub

    ''' <summary>
    ''' Asks the Windows IP Helper API for the first configured DNS server address. On failure it
    ''' shows a message box and returns Nothing, because the function then ends without a Return.
    ''' </summary>
    Public Function GetDefaultNS() As String
        Try
            Dim FIBytes() As Byte, FISize As Integer = 0, FixedInfo As Byte = 0

            ' The first call, with a zero size, only writes the required buffer size into FISize.
            GetNetworkParams(FixedInfo, FISize)
            ' FISize - 1 is the upper bound, giving exactly FISize bytes.
            ReDim FIBytes(FISize - 1)

            GetNetworkParams(FIBytes(0), FISize)
            ' Two 132-byte name fields and two pointers, of 4 bytes in a 32-bit process and 8 in a
            ' 64-bit one, precede the first DNS server's 16-byte address string, which ends at
            ' its first NUL.
            Return Encoding.ASCII.GetString(FIBytes, 264 + 2 * IntPtr.Size, 16).Split(Chr(0))(0)

        Catch
            MsgBox("Could not read the default dns server from GetNetworkParams: " & Err.Description)
        End Try
    End Function

    ''' <summary>
    ''' The stopwatch starts before the timeout timer and the send, so ResponseTime includes the
    ''' send itself. UDP_Send catches its own exceptions and raises onError, which reaches
    ''' oUDP_Socket_onError, so this Catch sees only failures outside that call.
    ''' </summary>
    Private Sub udpSendRec(ByVal strServer As String, ByVal intPort As Integer, ByVal byteInf() As Byte)
        Try
            'start timer
            oTimer.RequestType = HP_Timer_Lib.HpTimer.TIMER_FORMAT.SECONDS
            oTimer.StartTimer()

            ToTimer.Enabled = True
            oUDP_Socket.UDP_Send(strServer, intPort, byteInf)
        Catch
            ToTimer.Enabled = False
            If Err.Number = 10065 Then
                RaiseEvent Finished(msRequestID, "Coulnd not establish a connection with dns server", True)
            Else
                RaiseEvent Finished(msRequestID, Err.Description, True)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds the 12-byte DNS header with a fresh random transaction ID for each query.
    ''' </summary>
    Private Function makeHeader() As Byte()
        Dim PH(11) As Byte
        ' 16 bit Transaction ID
        ' 8 bits QR, Opcode, AA, TC, RD - recursion desired
        ' 8 bits RA, Z, Rcode - recursion available
        ' 16 bit total RRs in question section
        ' 16 bit total RRs in answer section
        ' 16 bit Number of Authority RRs
        ' 16 bit Number of Additional RRs
        Dim rng As New RNGCryptoServiceProvider
        rng.GetBytes(mTransactionId)
        PH(0) = mTransactionId(0)
        PH(1) = mTransactionId(1)
        ' In byte 2, only the lowest bit, recursion desired, is set.
        PH(2) = 1
        PH(3) = 0
        PH(4) = 0
        ' Bytes 4-5 hold the question count, big-endian, so this asks exactly one question.
        PH(5) = 1
        PH(6) = 0
        PH(7) = 0
        PH(8) = 0
        PH(9) = 0
        PH(10) = 0
        PH(11) = 0
        Return PH
    End Function

    ''' <summary>
    ''' Encodes the name as length-prefixed labels plus a terminating zero, then the 16-bit type and
    ''' the class. For example, "mail.example.com" has labels of 4, 7 and 3 characters, which gives
    ''' 14 + 3 + 1 = 18 name bytes and bound 21, a 22-byte array.
    ''' </summary>
    Private Function makeQuery(ByVal strName As String, ByVal intType As Integer) As Byte()
        ' Trimming a trailing dot lets "example.com." encode the same as "example.com".
        Dim c As Integer, queryTotalLength As Integer, strParts() As String = strName.TrimEnd("."c).Split("."c)

        For c = 0 To strParts.Length - 1
            queryTotalLength += strParts(c).Length
        Next
        queryTotalLength += strParts.Length + 1

        Dim qq((queryTotalLength + 3)) As Byte

        queryTotalLength = 0
        For c = 0 To strParts.Length - 1
            ' The label length is stored in one Byte, so a label longer than 255 characters throws
            ' an OverflowException out of GetDnsQuery.
            qq(queryTotalLength) = strParts(c).Length
            ' The copy count is the length byte just written, so the loop index steps by label
            ' length plus one.
            Array.Copy(Encoding.ASCII.GetBytes(strParts(c)), 0, qq, queryTotalLength + 1, qq(queryTotalLength))
            queryTotalLength += qq(queryTotalLength) + 1
        Next
        ' After the loop, queryTotalLength points at the name terminator, e.g. index 17 in the
        ' 22-byte example, with type at 18-19 and class at 20-21.
        qq(queryTotalLength) = 0
        Array.Copy(ToByte(intType), 0, qq, queryTotalLength + 1, 2)
        qq(queryTotalLength + 3) = 0
        ' Class 1 is the Internet class.
        qq(queryTotalLength + 4) = 1

        Return qq
    End Function

    ''' <summary>
    ''' Splits a value into two big-endian bytes. For example, 271 gives Fix(1.06) = 1 and 271 Mod
    ''' 256 = 15; values above 65535 overflow the first Byte.
    ''' </summary>
    Private Function ToByte(ByVal intValue As Integer) As Byte()
        Dim byteTemp(1) As Byte

        byteTemp(0) = Fix(intValue / 256)
        byteTemp(1) = intValue Mod 256
        Return byteTemp
    End Function

    Private Sub getQuery(ByRef intLoc As Integer)
        getName(intLoc)
        ' Skips the question's 16-bit type and class after its name.
        intLoc += 4
    End Sub

    Private Function getHeader() As Integer
        ' Offsets 6, 8 and 10 are the answer, authority and additional counts; the question count
        ' at offset 4 is not read, so getQuery assumes exactly one echoed question.
        intAnswer = ToInt(byteData, 6)
        intAuthority = ToInt(byteData, 8)
        intAdditional = ToInt(byteData, 10)

        Return 12
    End Function

    ''' <summary>
    ''' After getName, intLoc sits on the record's type field. Each known case steps past those 2
    ''' bytes and leaves class (2), TTL (4) and data length (2) for the specific reader to skip.
    ''' </summary>
    Private Function getAnswer(ByRef intLoc As Integer) As IAnswer
        Dim strAName As String = getName(intLoc)

        Select Case ToInt(byteData, intLoc)
            Case QueryType.MX
                intLoc += 2
                Return getMXAnswer(intLoc, strAName)
            Case QueryType.NS
                intLoc += 2
                Return getNSAnswer(intLoc, strAName)
            Case QueryType.Host
                intLoc += 2
                Return getHostAnswer(intLoc, strAName)
            Case Else
                Return New UnknownAnswer
        End Select
    End Function

    Private Function getMXAnswer(ByRef intLoc As Integer, ByVal RName As String) As MXAnswer
        ' The preference is the first two data bytes, 8 bytes past class, TTL and length; adding
        ' 10 then lands on the exchange name.
        Dim intPreference As Integer = ToInt(byteData, intLoc + 8)

        intLoc += 10
        Return New MXAnswer(RName, getName(intLoc), intPreference)
    End Function

    Private Function getNSAnswer(ByRef intLoc As Integer, ByVal RName As String) As NSAnswer
        ' Skips class, TTL and data length to reach the server name in the data.
        intLoc += 8
        Return New NSAnswer(RName, getName(intLoc))
    End Function

    Private Function getHostAnswer(ByRef intLoc As Integer, ByVal RName As String) As HostAnswer
        ' Moves to just past the 4-byte address, so intLoc - 4 is where the address starts.
        intLoc += 12
        Return New HostAnswer(RName, byteData, intLoc - 4)
    End Function
#End Region

    Private Sub StartTimeOutTimer()
        ToTimer.Enabled = True
    End Sub

#Region "events"
    Private Sub ToTimer_Elapsed(ByVal sender As Object, ByVal e As ElapsedEventArgs) Handles ToTimer.Elapsed

        ' For example, a TimeOut of 5 reports a timeout on the fifth tick, about five seconds
        ' after the send.
        miTimeOutCounter += 1
        ' The timer keeps ticking until this count is reached or a reply disables it. Dropping the
        ' socket then detaches its handlers, so a late reply raises no second Finished.
        If miTimeOutCounter >= miTimeOutSetting Then
            ToTimer.Enabled = False
            oUDP_Socket = Nothing
            RaiseEvent Finished(msRequestID, "Could not establish a connection with dns server, timed out while waiting to connect to server", True)
            Exit Sub
        End If
    End Sub

    Private Sub oUDP_Socket_DataArrival(ByVal Data() As Byte) Handles oUDP_Socket.DataArrival
        ' Stopped before validation and parsing, so ResponseTime covers only the network round
        ' trip.
        oTimer.StopTimer()
        ResponseTime = oTimer.ElapsedTime
        ' Fewer than 12 bytes cannot hold a header, and a different transaction ID means the reply
        ' does not belong to this query.
        If Data Is Nothing OrElse Data.Length < 12 OrElse Data(0) <> mTransactionId(0) OrElse Data(1) <> mTransactionId(1) Then
            ToTimer.Enabled = False
            oUDP_Socket = Nothing
            RaiseEvent Finished(msRequestID, "Invalid response received from dns server", True)
            Exit Sub
        End If
        byteData = Data
        Try
            ' Malformed packets surface as index or argument exceptions during parsing and are
            ' reported as an invalid response; other exception types propagate.
            ProcessDnsResponse()
        Catch ex As IndexOutOfRangeException
            ToTimer.Enabled = False
            RaiseEvent Finished(msRequestID, "Invalid response received from dns server", True)
        Catch ex As ArgumentException
            ToTimer.Enabled = False
            RaiseEvent Finished(msRequestID, "Invalid response received from dns server", True)
        End Try
        ' Dropping the socket detaches the handlers, so further datagrams raise nothing.
        oUDP_Socket = Nothing
    End Sub

    Private Sub oUDP_Socket_onError(ByVal sMessage As String) Handles oUDP_Socket.onError
        ToTimer.Enabled = False
        oUDP_Socket = Nothing
        ' The socket's own message in sMessage is not passed on; callers always get this fixed
        ' text.
        RaiseEvent Finished(msRequestID, "Unknown error occurred", True)
    End Sub
#End Region

End Class
