Public Class DnsQuery

    ''' <summary>
    ''' Holds the three record sections of a parsed reply. Each array stays Nothing when the header
    ''' counted no records for that section, so callers must check for Nothing before reading it.
    ''' </summary>
    Public Class DnsResponse
        Private arrRRs() As IAnswer
        Private arrAuthRRs() As IAnswer
        Private arrAdditRRs() As IAnswer
        Property Answers() As IAnswer()
            Get
                Return arrRRs
            End Get
            Set(ByVal Value As IAnswer())
                arrRRs = Value
            End Set
        End Property
        Property Authorities() As IAnswer()
            Get
                Return arrAuthRRs
            End Get
            Set(ByVal Value As IAnswer())
                arrAuthRRs = Value
            End Set
        End Property
        Property Additionals() As IAnswer()
            Get
                Return arrAdditRRs
            End Get
            Set(ByVal Value As IAnswer())
                arrAdditRRs = Value
            End Set
        End Property
    End Class

    Private strNameServer As String
    ''' <summary>
    ''' Raw reply datagram. Every parse helper reads it by absolute offset, so it must be set before
    ''' ProcessDnsResponse runs.
    ''' </summary>
    Private byteData() As Byte
    ''' <summary>
    ''' Section record counts, filled by getHeader from the reply header and used as loop bounds
    ''' when the sections are parsed.
    ''' </summary>
    Private intAnswer As Int32
    Private intAuthority As Int32
    Private intAdditional As Int32
    Private msQuery As String
    Private mQueryType As QueryType
    Private msRequestID As String
    Private mResponse As DnsResponse
    Private mRawQuery() As Byte
    Private mdResponseTime As Double
    Private msLastError As String
    Private mbSocketError As Boolean
    ''' <summary>
    ''' Counts one-second timer ticks since the query was sent and is compared with
    ''' miTimeOutSetting, so TimeOut is a number of seconds; a value of 0 or less ends the wait on
    ''' the first tick.
    ''' </summary>
    Private miTimeOutCounter As Integer
    Private miTimeOutSetting As Integer
    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread, so a Finished event from the
    ''' timeout path does not arrive on the UI thread.
    ''' </summary>
    Private WithEvents ToTimer As New Timers.Timer

    Private WithEvents oUDP_Socket As Udp_Lib

    ''' <summary>
    ''' On success this is raised with an empty message and ErrorOccurred False, after Response has
    ''' been set. On failure Response is left unchanged and the message gives the cause.
    ''' </summary>
    Public Event Finished(ByVal RequestID As String, ByVal Message As String, ByVal ErrorOccurred As Boolean)

    ''' <summary>
    ''' Builds the 12-byte header plus the question for Query and Query_Type, sends it to NameServer
    ''' on UDP port 53 and returns at once. The result comes later through Finished, from the reply
    ''' handler, the error handler or the timeout timer.
    ''' </summary>
    Public Sub GetDnsQuery()
        mdResponseTime = 0
        miTimeOutCounter = 0
        ToTimer.Interval = 1000

        ' A new socket object is created for each call. The reply and error handlers set it to
        ' Nothing, which also detaches the WithEvents handlers.
        oUDP_Socket = New Udp_Lib

        ' Validation failures raise Finished synchronously, before anything is sent, so a caller
        ' must subscribe before calling.
        If msQuery = "" Then
            ToTimer.Enabled = False
            RaiseEvent Finished(msRequestID, "No hostname/address was specified", True)
            Exit Sub
        ElseIf Trim(strNameServer) = "" Then
            ToTimer.Enabled = False
            RaiseEvent Finished(msRequestID, "No dns server was specified", True)
            Exit Sub
        End If

        Dim byteHeader(), byteTotal(), byteQuery() As Byte
        byteHeader = makeHeader()
        byteQuery = makeQuery(msQuery, mQueryType)
        ' Example: a 12-byte header plus the 10-byte question for "a.bc" gives byteTotal indices
        ' 0..21, with the question copied in at offset 12.
        ReDim byteTotal(byteHeader.Length + byteQuery.Length - 1)
        Array.Copy(byteHeader, 0, byteTotal, 0, byteHeader.Length)
        Array.Copy(byteQuery, 0, byteTotal, byteHeader.Length, byteQuery.Length)
        udpSendRec(strNameServer, 53, byteTotal)

    End Sub

    ''' <summary>
    ''' Walks the reply with one position, intLoc, passed ByRef through every helper. Sections must
    ''' therefore be read in wire order: header, question, answers, authorities, additionals.
    ''' Reordering would misread every later record.
    ''' </summary>
    Private Sub ProcessDnsResponse()
        Dim i, intLoc As Int32
        Dim oLocalResp As New DnsResponse, oAnswers() As IAnswer
        ' Besides returning the question offset, getHeader fills the three section counts used
        ' below.
        intLoc = getHeader()
        ' The echoed question is read only to move intLoc past it; its content is discarded.
        getQuery(intLoc)
        If intAnswer > 0 Then
            ReDim oAnswers(intAnswer - 1)
            oLocalResp.Answers = oAnswers
            'Fill answers part
            For i = 0 To oLocalResp.Answers.Length - 1
                oLocalResp.Answers(i) = getAnswer(intLoc)
                ' An UnknownAnswer means the record type was not recognised and intLoc was not
                ' moved past that record, so no later offset can be trusted. Parsing stops and the
                ' partial response is reported as a success.
                If oLocalResp.Answers(i).Type = CType(255, QueryType) Then
                    mResponse = oLocalResp
                    ToTimer.Enabled = False
                    RaiseEvent Finished(msRequestID, "", False)
                    Exit Sub
                End If
            Next i
        End If

        ' Authority records follow the answers directly, so this relies on intLoc ending exactly
        ' after the last answer.
        If intAuthority > 0 Then
            ReDim oAnswers(intAuthority - 1)
            oLocalResp.Authorities = oAnswers
            'Fill answers part
            For i = 0 To oLocalResp.Authorities.Length - 1
                oLocalResp.Authorities(i) = getAnswer(intLoc)
                If oLocalResp.Authorities(i).Type = CType(255, QueryType) Then
                    mResponse = oLocalResp
                    ToTimer.Enabled = False
                    RaiseEvent Finished(msRequestID, "", False)
                    Exit Sub
                End If
            Next i
        End If

        ' Additional records are parsed the same way, continuing from where the authority section
        ' ended.
        If intAdditional > 0 Then
            ReDim oAnswers(intAdditional - 1)
            oLocalResp.Additionals = oAnswers
            'Fill answers part
            For i = 0 To oLocalResp.Additionals.Length - 1
                oLocalResp.Additionals(i) = getAnswer(intLoc)
                If oLocalResp.Additionals(i).Type = CType(255, QueryType) Then
                    mResponse = oLocalResp
                    ToTimer.Enabled = False
                    RaiseEvent Finished(msRequestID, "", False)
                    Exit Sub
                End If
            Next i
        End If
        ' All sections are parsed. The response is stored before the event is raised so handlers
        ' reading Response see this reply.
        mResponse = oLocalResp
        ToTimer.Enabled = False
        RaiseEvent Finished(msRequestID, "", False)
    End Sub

    ''' <summary>
    ''' Number of one-second timer ticks to wait for a reply before Finished reports a timeout.
    ''' </summary>
    Property TimeOut() As Integer
        Get
            Return miTimeOutSetting
        End Get
        Set(ByVal Value As Integer)
            miTimeOutSetting = Value
        End Set
    End Property

    Property ResponseTime() As Double
        Get
            ResponseTime = mdResponseTime
        End Get
        Set(ByVal Value As Double)
            mdResponseTime = Value
        End Set
    End Property

    ReadOnly Property Response() As DnsResponse
        Get
            Return mResponse
        End Get
    End Property

    Property RequestID() As String
        Get
            Return msRequestID
        End Get
        Set(ByVal Value As String)
            msRequestID = Value
        End Set
    End Property

    Property NameServer() As String
        Get
            Return strNameServer
        End Get
        Set(ByVal Value As String)
            strNameServer = Value
        End Set
    End Property

    Property Query_Type() As QueryType
        Get
            Return mQueryType
        End Get
        Set(ByVal Value As QueryType)
            mQueryType = Value
        End Set
    End Property

    Property Query() As String
        Get
            Return msQuery
        End Get
        Set(ByVal Value As String)
            msQuery = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the first non-empty entry from GetDnsServers as a string, or an empty string if
    ''' there is none. Because of On Error Resume Next, a failure falls through to returning
    ''' whatever was found so far.
    ''' </summary>
    Public Function GetDefaultNS() As String
        On Error Resume Next
        Dim i As Int16
        Dim objNetworkParams As New GetNetworkParameters
        Dim arl As New System.Collections.ArrayList
        Dim sDnsServer As String = ""
        arl = objNetworkParams.GetDnsServers

        For i = 0 To arl.Count - 1
            sDnsServer = arl(i).ToString
            If Not sDnsServer = "" Then
                Exit For
            End If
        Next i
        Return sDnsServer
    End Function

    ''' <summary>
    ''' The timeout timer is enabled before sending, so a send that never produces a reply still
    ''' ends in Finished.
    ''' </summary>
    Private Sub udpSendRec(ByVal strServer As String, ByVal intPort As Int32, ByVal byteInf() As Byte)
        Try
            ToTimer.Enabled = True
            oUDP_Socket.UDP_Send(strServer, intPort, byteInf)
        Catch
            ' Only this error number raises Finished here. For any other exception the timer stays
            ' enabled and the timeout handler reports the failure.
            If Err.Number = 10065 Then
                ToTimer.Enabled = False
                RaiseEvent Finished(msRequestID, "Coulnd not establish a connection with dns server", True)
            End If
        End Try
    End Sub

    Private Function makeHeader() As Byte()
        'Bytes - Content
        'The following is an arbitary request made to
        'server, server will only then give correct response.
        'Every byte except for 2 and 3 can be anything between
        '0-255
        '#########  Request Message ##############
        'Identifier Filed|2Bytes|
        'Flags|2 Bytes|Set to standard query
        'Questions|2 Bytes|Number of questions
        'Answer RR's|2 Bytes|Number of answer records
        'Authority RR|2 Bytes|Number of authority records
        'Additional RR|2 Bytes|Number of additional resource records
        Dim bytHeader(11) As Byte
        bytHeader(0) = 59
        bytHeader(1) = 32
        ' Flag bytes 1,0 ask the server to recurse. Bytes 4-5 give a question count of 1, matching
        ' the single question makeQuery builds.
        bytHeader(2) = 1
        bytHeader(3) = 0
        bytHeader(4) = 0
        bytHeader(5) = 1
        bytHeader(6) = 0
        bytHeader(7) = 0
        bytHeader(8) = 0
        bytHeader(9) = 0
        bytHeader(10) = 0
        bytHeader(11) = 0
        Return bytHeader
    End Function

    ''' <summary>
    ''' Encodes the name as length-prefixed labels ending in a zero byte, then two type bytes and
    ''' two class bytes. Example "a.bc": bytes 1,'a',2,'b','c',0, then type 0,intType, then class
    ''' 0,1, in indices 0..9.
    ''' </summary>
    Private Function makeQuery(ByVal strName As String, ByVal intType As Int32) As Byte()
        Dim strParts() As String = strName.TrimEnd(".").Split(".")
        Dim i, intQueryLen, intLoc As Int32
        For i = 0 To strParts.Length - 1
            intQueryLen = intQueryLen + strParts(i).Length
        Next i
        ' Adds one length byte per label plus the terminating zero: for "a.bc", 3 characters plus
        ' 3 gives 6.
        intQueryLen = intQueryLen + (strParts.Length + 1)
        'Declare the entire length of query slot
        Dim bytQuery(intQueryLen + 3) As Byte
        intLoc = 0
        'Insert parts ahead of each .
        For i = 0 To strParts.Length - 1
            bytQuery(intLoc) = strParts(i).Length
            ' The length byte written just above doubles as the copy count and as the step to the
            ' next label.
            Array.Copy(System.Text.Encoding.ASCII.GetBytes(strParts(i)), 0, bytQuery, intLoc + 1, bytQuery(intLoc))
            intLoc = intLoc + bytQuery(intLoc) + 1
        Next i
        'Ending query area
        bytQuery(intLoc) = 0
        'Insert the type of request that is being asked for
        Array.Copy(ToByte(intType), 0, bytQuery, intLoc + 1, 2)
        'Set class value eg internet address
        bytQuery(intLoc + 3) = 0
        ' Class 1 selects Internet records.
        bytQuery(intLoc + 4) = 1
        Return bytQuery

    End Function
    ''' <summary>
    ''' Splits a value into two big-endian bytes, high byte first: 15 becomes 0,15 and 300 becomes
    ''' 1,44. Only 0..65535 fits.
    ''' </summary>
    Private Function ToByte(ByVal intValue As Int32) As Byte()
        Dim bReturn(1) As Byte
        bReturn(0) = Fix(intValue / 256)
        bReturn(1) = intValue Mod 256
        Return bReturn
    End Function

    ''' <summary>
    ''' Reads two big-endian bytes at Index: 1,44 gives 300. With On Error Resume Next, an index
    ''' past the end leaves intReturn at 0, so reads beyond the reply return 0 instead of failing.
    ''' </summary>
    Private Function ToInt(ByVal byteValue() As Byte, Optional ByVal Index As Int32 = 0) As Int32
        On Error Resume Next
        Dim intReturn As Int32
        intReturn = (CInt(byteValue(Index)) * 256) + CInt(byteValue(Index + 1))
        Return intReturn
    End Function

    ''' <summary>
    ''' Skips the question: its name, then its two type bytes and two class bytes.
    ''' </summary>
    Private Sub getQuery(ByRef intLoc As Int32)
        getName(intLoc)
        intLoc = intLoc + 4
    End Sub

    ''' <summary>
    ''' The section counts sit at offsets 6, 8 and 10 of the fixed 12-byte header. Returning 12
    ''' places intLoc at the start of the question.
    ''' </summary>
    Private Function getHeader() As Int32
        intAnswer = ToInt(byteData, 6)
        intAuthority = ToInt(byteData, 8)
        intAdditional = ToInt(byteData, 10)
        Return 12
    End Function

    ''' <summary>
    ''' Reads the owner name, then the record type at intLoc. For known types it steps past the
    ''' type, so intLoc points at the class field that each type-specific reader counts from; for
    ''' other types intLoc stays on the type field.
    ''' </summary>
    Private Function getAnswer(ByRef intLoc As Int32) As IAnswer
        Dim strName As String = getName(intLoc)
        Select Case ToInt(byteData, intLoc)
            Case QueryType.MX
                intLoc = intLoc + 2
                Return getMXAnswer(intLoc, strName)
            Case QueryType.NS
                intLoc = intLoc + 2
                Return getNSAnswer(intLoc, strName)
            Case QueryType.Host
                intLoc = intLoc + 2
                Return getHostAnswer(intLoc, strName)
            Case Else
                Return New UnknownAnswer
        End Select
    End Function

    ''' <summary>
    ''' Decodes a possibly compressed name starting at intLoc and leaves intLoc just after it. Each
    ''' label is appended with a leading dot, so 3,'w','w','w',0 yields ".www", which is why the
    ''' answer classes drop the first character.
    ''' </summary>
    Private Function getName(ByRef intLoc As Int32) As String
        On Error Resume Next
        Dim intC As Int32
        Dim strName As String
        Dim intStart As Int32 = intLoc
        Do
            ' A byte of 192 or more starts a two-byte pointer whose low six bits and the next byte
            ' form an offset: 192,12 gives offset 12, where the question name starts.
            If byteData(intLoc) >= 192 Then
                intC = (byteData(intLoc) And 63) * 256 + byteData(intLoc + 1)
                'Compression pointers refer to a name that appears earlier in the message
                If intC < intStart Then
                    strName = strName + getName(intC)
                End If
                ' A pointer always ends the name, so only its two bytes are consumed at this
                ' level.
                intLoc = intLoc + 2
                Exit Do
            ElseIf byteData(intLoc) = 0 Then
                intLoc = intLoc + 1
                Exit Do
            Else
                strName = strName & "." & System.Text.Encoding.ASCII.GetString(byteData, intLoc + 1, byteData(intLoc))
                intLoc = intLoc + byteData(intLoc) + 1
            End If
        Loop
        Return strName
    End Function

    ''' <summary>
    ''' Counting from the class field, class 2 + TTL 4 + data length 2 bytes put the preference at
    ''' +8 and the exchange name at +10. getName reads that name and leaves intLoc after the record.
    ''' </summary>
    Private Function getMXAnswer(ByRef intLoc As Int32, ByVal RName As String) As MXAnswer
        Dim intMyPreference As Int32 = ToInt(byteData, intLoc + 8)
        intLoc = intLoc + 10
        getMXAnswer = New MXAnswer(RName, getName(intLoc), intMyPreference)
    End Function

    ''' <summary>
    ''' The same 8 bytes of class, TTL and data length separate the class field from the name server
    ''' name.
    ''' </summary>
    Private Function getNSAnswer(ByRef intLoc As Int32, ByVal RName As String) As NSAnswer
        intLoc = intLoc + 8
        Return New NSAnswer(RName, getName(intLoc))
    End Function

    ''' <summary>
    ''' Assumes four bytes of record data, as for an IPv4 address. Adding 8 header bytes and 4
    ''' address bytes puts intLoc after the record, so the address starts 4 bytes back.
    ''' </summary>
    Private Function getHostAnswer(ByRef intLoc As Int32, ByVal RName As String) As HostAnswer
        intLoc = intLoc + 12
        Return New HostAnswer(RName, byteData, intLoc - 4)
    End Function

    Private Sub StartTimeOutTimer()
        ToTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Adds one tick per second. Once the count reaches TimeOut the timer stops, the socket is
    ''' dropped so that a late reply raises nothing, and a timeout is reported.
    ''' </summary>
    Private Sub ToTimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles ToTimer.Elapsed
        miTimeOutCounter = miTimeOutCounter + 1
        If miTimeOutCounter >= miTimeOutSetting Then
            ToTimer.Enabled = False
            oUDP_Socket = Nothing
            RaiseEvent Finished(msRequestID, "Could not establish a connection with dns server, timed out while waiting to connect to server", True)
        End If
    End Sub

    ''' <summary>
    ''' The whole reply is parsed synchronously here, so Finished is raised inside
    ''' ProcessDnsResponse before the socket object is released.
    ''' </summary>
    Private Sub oUDP_Socket_DataArrival(ByVal Data() As Byte) Handles oUDP_Socket.DataArrival
        byteData = Data
        ProcessDnsResponse()
        oUDP_Socket = Nothing
    End Sub

    ''' <summary>
    ''' The socket's own message is not passed on; every socket error is reported with the same
    ''' generic text.
    ''' </summary>
    Private Sub oUDP_Socket_onError(ByVal sMessage As String) Handles oUDP_Socket.onError
        ToTimer.Enabled = False
        oUDP_Socket = Nothing
        RaiseEvent Finished(msRequestID, "Unknown error occurred", True)
    End Sub

    ''' <summary>
    ''' These are the DNS record type codes written into the question and compared with each
    ''' record's type field.
    ''' </summary>
    Public Enum QueryType As Int32
        MX = &HF
        NS = &H2
        Host = &H1
    End Enum

    Public Interface IAnswer
        ReadOnly Property Type() As QueryType
        Function ToString() As String
        ReadOnly Property Name() As String
    End Interface

    ''' <summary>
    ''' Returned for unrecognised record types. Its Type of 255 matches no enum member and is the
    ''' value ProcessDnsResponse checks before it stops parsing.
    ''' </summary>
    Public Class UnknownAnswer
        Implements IAnswer
        ReadOnly Property Type() As QueryType Implements IAnswer.Type
            Get
                Return CType(255, QueryType)
            End Get
        End Property
        Public Function ToString() As String Implements IAnswer.ToString
            Return "Unknown Answer"
        End Function
        ReadOnly Property Name() As String Implements IAnswer.Name
            Get
                Return ""
            End Get
        End Property
    End Class

    Public Class HostAnswer
        Implements IAnswer
        Private strName As String
        Private byteIP(3) As Byte
        ''' <summary>
        ''' Copies the four address bytes out of the reply buffer, so the record no longer depends
        ''' on byteData once built.
        ''' </summary>
        Public Sub New(ByVal RName As String, ByVal BIP() As Byte, ByVal Index As Int32)
            strName = RName
            Array.Copy(BIP, Index, byteIP, 0, 4)
        End Sub
        ReadOnly Property Type() As QueryType Implements IAnswer.Type
            Get
                Return QueryType.Host
            End Get
        End Property
        ReadOnly Property Name() As String Implements IAnswer.Name
            Get
                Return Mid(strName, 2)
            End Get
        End Property
        ReadOnly Property IP() As String
            Get
                Return byteIP(0) & "." & byteIP(1) & "." & byteIP(2) & "." & byteIP(3)
            End Get
        End Property
        Public Function ToString() As String Implements IAnswer.ToString
            Return "Name:" & Name & ", IP:" & IP
        End Function
    End Class

    Public Class MXAnswer
        Implements IAnswer
        Private intPreference As Int32
        Private strMailExchange, strName As String

        Public Sub New(ByVal RName As String, ByVal MX As String, ByVal Prefer As Int32)
            strMailExchange = MX
            intPreference = Prefer
            strName = RName

        End Sub

        ReadOnly Property Name() As String Implements IAnswer.Name
            Get
                ' Mid from position 2 drops the leading dot that getName puts before every label.
                Return Mid(strName, 2)
            End Get
        End Property

        ReadOnly Property Type() As QueryType Implements IAnswer.Type
            Get
                Return QueryType.MX
            End Get

        End Property


        ReadOnly Property MailExchange() As String
            Get
                Return Mid(strMailExchange, 2)
            End Get
        End Property

        ReadOnly Property Preference() As Int32
            Get
                Return intPreference
            End Get
        End Property

        ''' <summary>
        ''' Returns only the exchange host, without the owner name or the preference.
        ''' </summary>
        Public Function ToString() As String Implements IAnswer.ToString
            Return MailExchange
        End Function
    End Class

    Public Class NSAnswer
        Implements IAnswer
        Private strNS, strName As String
        Public Sub New(ByVal RName As String, ByVal NS As String)
            strNS = NS
            strName = RName
        End Sub

        ReadOnly Property Name() As String Implements IAnswer.Name
            Get
                Return Mid(strName, 2)
            End Get
        End Property

        ReadOnly Property Type() As QueryType Implements IAnswer.Type
            Get
                Return QueryType.NS
            End Get
        End Property

        ReadOnly Property NameServer() As String
            Get
                ' Drops the leading dot, as Name does.
                Return Mid(strNS, 2)
            End Get
        End Property

        Public Function ToString() As String Implements IAnswer.ToString
            Return "Name:" & Name & ", NS Name:" & NameServer
        End Function

    End Class
End Class
