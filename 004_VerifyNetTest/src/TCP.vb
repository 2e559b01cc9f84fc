Option Strict Off
Option Explicit On 
''' <summary>
''' Runs an SMTP conversation without sending mail. iCommandID records which reply is expected next.
''' Each server reply arrives through oSMTP_DataArrived and is dispatched by
''' ProcessIncomingRequests, and every outcome is reported through events. A caller sets Server,
''' Port, Helo, FromEmail, ServerTO and AuthorizationCode, calls Connect and waits for Connected. It
''' then calls VerifyEmail once per address, waiting for AddressValidated before the next, because
''' only one recipient is held at a time.
''' </summary>
<System.Runtime.InteropServices.ProgId("TCP_NET.TCP")> Public Class TCP
	
	Private msHelo As String
	Private miPort As Short
	Private msHost As String
	''' <summary>
	''' Timeout limit in timer ticks. With the one-second interval set at construction, a value of 5
	''' ends the connection on the sixth silent tick, and the default 0 ends it on the first.
	''' </summary>
	Private miServerTO As Short
	Private msServer As String
	Private msEmailToAdd As String
	Private msEmailFromAdd As String
	Private mstrResponse As String
	''' <summary>
	''' Value passed as the first argument of every event, so a host with several instances can tell
	''' them apart. It is held as Object and converted when read.
	''' </summary>
	Private msActiveXInstance As Object
	Private miStep As Short

	''' <summary>
	''' Holds the SMTPCommands value naming the reply that the next incoming data is taken to
	''' answer.
	''' </summary>
	Private iCommandID As Short
	
	Private iVerifiedStatus As Short
	''' <summary>
	''' Ticks counted since the last reset. Connect and every arrival of data clear it.
	''' </summary>
	Private miTimeOut As Short
	Private msAuthCode As String
	
	Private mbDebuggingOn As Boolean
	
	''' <summary>
	''' Because these are WithEvents, assigning a new object rewires its Handles methods to that
	''' instance. oTimer is a System.Timers.Timer, so Elapsed, and any event raised from it, runs on
	''' a thread-pool thread.
	''' </summary>
	Dim WithEvents oSMTP As SDSocket
	Dim WithEvents oTimer As New Timers.Timer
	
	Public Enum CONNECTION_STATE
		Disconnected = 0
		DISCONNECTING = 1
		Connected = 2
		CONNECTING = 3
	End Enum

	Public Event DebugErrors(ByRef Index As Integer, ByRef ErrDescription As String, ByRef CallingProc As String)
	Public Event AddressValidated(ByRef Index As Integer, ByRef bValid As Boolean, ByRef Err As ERROR_CODE, ByRef Address As String)
	Public Event Debugging(ByRef Index As Integer, ByRef sEcho As String)
	Public Event Connected(ByRef Index As Integer)
	Public Event Disconnected(ByRef Index As Integer, ByVal Err As ERROR_CODE)
	
	''' <summary>
	''' Some members repeat SMTP reply codes, while 50, 100 and 666 are local values.
	''' INVALID_HOST_NAME and NAME_NOT_ALLOWED share 553, so they compare equal.
	''' </summary>
	Public Enum ERROR_CODE
		NO_ERROR = 0
		INVALID_EMAIL_SYNTAX = 50
        ALREADY_CONNECTED_TO_SERVER = 100
		MAIL_DELIVERED = 250
		SERVER_ERROR = 500
		INVALID_HOST_NAME = 553
		MAILBOX_LOCKED = 450
		ACTION_NOT_TAKEN = 452
		MAILBOX_UNAVAILABLE = 550
        NAME_NOT_ALLOWED = 553
        SERVER_TIMED_OUT = 666
	End Enum
	
	Private Enum EmailStatus
		Unchecked = 0
		Valid = 1
		Invalid = 2
	End Enum
	
	''' <summary>
	''' Each member names the reply being waited for after a command has gone out, not the command
	''' itself.
	''' </summary>
	Private Enum SMTPCommands
		ConnectOK = 0
		HeloOK = 1
		MailOK = 2
		RcptOK = 3
		QuitOK = 4
		SentRSET = 5
    End Enum

#Region "Properties"
	Public Property Index() As Short
		Get
            ' When Index was never set, the field is Nothing and CShort gives 0.
            Index = CShort(msActiveXInstance)
		End Get
        Set(ByVal Value As Short)
            msActiveXInstance = Value
        End Set
	End Property
	
	Public Property Server() As String
		Get
            Server = msServer
        End Get
		Set(ByVal Value As String)
            msServer = Value
        End Set
	End Property

	
	Public Property Debugging_Renamed() As Boolean
		Get
            Debugging_Renamed = mbDebuggingOn
		End Get
        Set(ByVal Value As Boolean)
            mbDebuggingOn = Value
        End Set
	End Property
	
	Public WriteOnly Property AuthorizationCode() As String
		Set(ByVal Value As String)
			msAuthCode = Value
		End Set
	End Property
	
	Public WriteOnly Property Helo() As String
		Set(ByVal Value As String)
            msHelo = Value
        End Set
	End Property
	
	Public WriteOnly Property Port() As Short
		Set(ByVal Value As Short)
            miPort = Value
        End Set
	End Property
	
	Public WriteOnly Property Host() As String
		Set(ByVal Value As String)
            msHost = Value
        End Set
	End Property
	
	Public WriteOnly Property ServerTO() As Short
		Set(ByVal Value As Short)
            miServerTO = Value
        End Set
	End Property
	
	Public Property FromEmail() As String
		Get
            FromEmail = msEmailFromAdd
		End Get
		Set(ByVal Value As String)
            msEmailFromAdd = Value
        End Set
	End Property
#End Region
#Region "Methods"
    Public Sub Connect()

        On Error GoTo ErrHnd

        ' Connect does nothing but show a message box unless AuthorizationCode was first set to
        ' exactly this value.
        If msAuthCode <> "23rAu76uyJ97TC" Then
            MsgBox("Not allowed to use this control!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        
        ' A fresh socket replaces the one made in the constructor or by an earlier Connect, which is
        ' closed first, so each Connect starts on a new connection.
        If Not oSMTP Is Nothing Then oSMTP.Disconnect()
        oSMTP = New SDSocket
        ' The timer starts before the connect attempt, so a server that never sends its greeting
        ' still ends in SERVER_TIMED_OUT.
        oTimer.Enabled = True
        
        miTimeOut = 0
        ' The server's first data is its greeting, so the state is set to expect it before
        ' connecting.
        iCommandID = SMTPCommands.ConnectOK
        
        oSMTP.Connect(msServer, miPort)
		Exit Sub
		
' Any error during connect is swallowed. The caller learns of failure only through a later timeout
' or Disconnected event.
ErrHnd: 
		
End Sub

Public Sub Disconnect()

    On Error Resume Next
		' Closing is asynchronous: QUIT goes out here, and Disconnected is raised only when the
		' server replies or the timer runs out.
		SendQuitCmd()

End Sub

Public Function VerifyEmail(ByRef sEmail As String) As Boolean

    On Error GoTo ErrHnd

        ' Once oSMTP has been set to Nothing after a disconnect, there is no connection either.
        If oSMTP Is Nothing OrElse Not oSMTP.IsConnected Then Return False
        msEmailToAdd = sEmail
        ' A syntactically rejected address is answered at once, inside this call, with
        ' INVALID_EMAIL_SYNTAX, and the function still returns True. True therefore means only
        ' that the address was handled, not that it exists.
        If IsEMailAddress(msEmailToAdd, "") = False Then
            VerifyEmail = True
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.INVALID_EMAIL_SYNTAX, msEmailToAdd)
        Else
            iVerifiedStatus = EmailStatus.Unchecked
            ' The server's answer to RCPT TO arrives later through oSMTP_DataArrived and is
            ' reported by AddressValidated. Until then the timer guards against silence.
            oTimer.Enabled = True
            If mbDebuggingOn Then RaiseEvent Debugging(msActiveXInstance, "rcpt to: <" & sEmail & ">")
            iCommandID = SMTPCommands.RcptOK
            oSMTP.SendData(oSMTP.StringToBytes("rcpt to: <" & sEmail & ">" & vbCrLf))
            VerifyEmail = True
        End If
		Exit Function
		
ErrHnd: 
		oSMTP.Disconnect()
		oSMTP = Nothing
		mstrResponse = ""
		oTimer.Enabled = False
		miStep = 0
		RaiseEvent DebugErrors(msActiveXInstance, Err.Description, "SendMail")
    End Function
#End Region

    Private Sub ProcessIncomingRequests()

        ' Static keeps the flag across calls, so Connected fires once per connection: it is set
        ' when the greeting arrives and cleared at the first MAIL FROM reply. After an RSET, HELO
        ' and MAIL FROM run again, but the flag is already False, so Connected is not repeated.
        Static bJustConnected As Boolean

        On Error GoTo ErrHnd

        Select Case iCommandID
            Case SMTPCommands.ConnectOK
                bJustConnected = True
                oTimer.Enabled = True
                iVerifiedStatus = EmailStatus.Unchecked
                ' Only the first three characters are examined, so a reply such as "220 ready"
                ' counts as the greeting, and anything else goes to ErrorCheck.
                If Left(mstrResponse, 3) = "220" Then
                    If mbDebuggingOn Then RaiseEvent Debugging(msActiveXInstance, "helo " & msHelo)
                    oSMTP.SendData(oSMTP.StringToBytes("helo " & msHelo & vbCrLf))
                    mstrResponse = ""
                    iCommandID = SMTPCommands.HeloOK
                Else
                    ErrorCheck()
                End If
            Case SMTPCommands.HeloOK
                oTimer.Enabled = True
                If Left(mstrResponse, 3) = "250" Then
                    If mbDebuggingOn Then RaiseEvent Debugging(msActiveXInstance, "mail from: <" & msEmailFromAdd & ">")
                    oSMTP.SendData(oSMTP.StringToBytes("mail from: <" & msEmailFromAdd & ">" & vbCrLf))
                    mstrResponse = ""
                    iCommandID = SMTPCommands.MailOK
                Else
                    ErrorCheck()
                End If
            ' Any reply to MAIL FROM completes the connection, whatever its code. The state stays
            ' MailOK until VerifyEmail moves it to RcptOK. After the RSET that follows a 554 to
            ' RCPT TO, the rejected recipient is reported here, once the next one can be sent.
            Case SMTPCommands.MailOK
                If bJustConnected = True Then
                    RaiseEvent Connected(msActiveXInstance)
                    bJustConnected = False
                ElseIf iVerifiedStatus = EmailStatus.Invalid Then
                    RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.NO_ERROR, msEmailToAdd)
                End If
            Case SMTPCommands.RcptOK
                ' A 250 ends this recipient as valid. The state remains RcptOK, so the next
                ' VerifyEmail can send at once.
                If Left(mstrResponse, 3) = "250" Then
                    oTimer.Enabled = False
                    iVerifiedStatus = EmailStatus.Valid
                    mstrResponse = ""
                    RaiseEvent AddressValidated(msActiveXInstance, True, ERROR_CODE.NO_ERROR, msEmailToAdd)
                Else
                    CheckRecipError()
                End If
            ' After QUIT, whatever arrives is treated as the goodbye. The state returns to
            ' ConnectOK, so a later Connect again starts from the greeting.
            Case SMTPCommands.QuitOK
                If oSMTP.IsConnected Then
                    oSMTP.Disconnect()
                    oSMTP = Nothing
                End If
                mstrResponse = ""
                oTimer.Enabled = False
                miStep = 0
                RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.NO_ERROR)
                iCommandID = SMTPCommands.ConnectOK
            ' RSET is sent only after a 554. A 250 reply restarts the session with HELO, and MAIL
            ' FROM then follows through the HeloOK branch.
            Case SMTPCommands.SentRSET
                If Left(mstrResponse, 3) = "250" Then
                    mstrResponse = ""
                    oTimer.Enabled = True
                    If mbDebuggingOn Then RaiseEvent Debugging(msActiveXInstance, "helo " & msHelo)
                    iCommandID = SMTPCommands.HeloOK
                    oSMTP.SendData(oSMTP.StringToBytes("helo " & msHelo & vbCrLf))
                Else
                    ErrorCheck()
                End If
        End Select
        Exit Sub

' Any runtime error while handling a reply drops the connection. DebugErrors is raised before the
' socket is closed, and no Disconnected event follows.
ErrHnd:

        RaiseEvent DebugErrors(msActiveXInstance, Err.Description, "mSendMail")
        oSMTP.Disconnect()
        oSMTP = Nothing
        mstrResponse = ""
        oTimer.Enabled = False
        miStep = 0
    End Sub

Private Sub SendQuitCmd()
    On Error Resume Next
    ' The timer is re-enabled so that a server which never answers QUIT still leads to
    ' SERVER_TIMED_OUT. Errors are ignored, so a call with no socket has no effect.
    oTimer.Enabled = True
    iCommandID = SMTPCommands.QuitOK
    If mbDebuggingOn Then
        RaiseEvent Debugging(msActiveXInstance, "quit")
    End If
    oSMTP.SendData(oSMTP.StringToBytes("quit" & vbCrLf))
End Sub

Private Sub SendRSETCmd()
    On Error Resume Next
    oTimer.Enabled = True
    If mbDebuggingOn Then
        RaiseEvent Debugging(msActiveXInstance, "rset")
    End If
    oSMTP.SendData(oSMTP.StringToBytes("rset" & vbCrLf))
    mstrResponse = ""
    ' The state changes only after the command has gone out, and the reply is handled by the
    ' SentRSET branch.
    iCommandID = SMTPCommands.SentRSET
End Sub

''' <summary>
''' Handles any unaccepted reply during the greeting, HELO, MAIL FROM or RSET. The order of tests
''' matters: 553 and 554 must come before the catch-all for codes starting with 5, or they would end
''' as SERVER_ERROR. Every branch except 554 closes the socket and raises Disconnected.
''' </summary>
Private Sub ErrorCheck()

    On Error GoTo ErrHnd
    
        If Left(mstrResponse, 3) = "553" Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.INVALID_HOST_NAME)
            iCommandID = SMTPCommands.ConnectOK
        ElseIf Left(mstrResponse, 3) = "554" Then
            mstrResponse = ""
            oTimer.Enabled = False
            SendRSETCmd()
        ElseIf Left(mstrResponse, 1) = "5" Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_ERROR)
            iCommandID = SMTPCommands.ConnectOK
        ElseIf Left(mstrResponse, 3) = "450" Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.MAILBOX_LOCKED)
            iCommandID = SMTPCommands.ConnectOK
        ElseIf Left(mstrResponse, 3) = "421" Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_ERROR)
            iCommandID = SMTPCommands.ConnectOK
        ElseIf Left(mstrResponse, 3) = "451" Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_ERROR)
            iCommandID = SMTPCommands.ConnectOK
        ElseIf Left(mstrResponse, 3) = "452" Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.ACTION_NOT_TAKEN)
            iCommandID = SMTPCommands.ConnectOK
        ElseIf mstrResponse.StartsWith("221") Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_ERROR)
            iCommandID = SMTPCommands.ConnectOK
        Else
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_ERROR)
            iCommandID = SMTPCommands.ConnectOK
        End If
		Exit Sub
		
ErrHnd: 
		
		RaiseEvent DebugErrors(msActiveXInstance, Err.Description, "ErrorCheck")
		oSMTP.Disconnect()
		oSMTP = Nothing
		RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_ERROR)
		mstrResponse = ""
		oTimer.Enabled = False
		miStep = 0
End Sub

''' <summary>
''' Classifies a non-250 answer to RCPT TO. Rejections of the address itself (501, 521, 550 to 553)
''' raise AddressValidated with bValid False and keep the session open for the next address. Codes
''' that signal trouble with the server or session also close it.
''' </summary>
Private Sub CheckRecipError()

    On Error GoTo ErrHnd

        If Left(mstrResponse, 3) = "501" Then
            mstrResponse = ""
            oTimer.Enabled = False
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.NO_ERROR, msEmailToAdd)
        ElseIf Left(mstrResponse, 3) = "521" Then
            mstrResponse = ""
            oTimer.Enabled = False
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.NO_ERROR, msEmailToAdd)
        ElseIf Left(mstrResponse, 3) = "553" Then
            mstrResponse = ""
            oTimer.Enabled = False
			RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.NO_ERROR, msEmailToAdd)
        ElseIf Left(mstrResponse, 3) = "554" Then
            mstrResponse = ""
            oTimer.Enabled = False
            iVerifiedStatus = EmailStatus.Invalid
            SendRSETCmd()
        ElseIf Left(mstrResponse, 3) = "550" Then
            mstrResponse = ""
            oTimer.Enabled = False
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.NO_ERROR, msEmailToAdd)
        ElseIf Left(mstrResponse, 3) = "551" Then
            mstrResponse = ""
            oTimer.Enabled = False
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.NO_ERROR, msEmailToAdd)
        ElseIf Left(mstrResponse, 3) = "552" Then
            mstrResponse = ""
            oTimer.Enabled = False
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.NO_ERROR, msEmailToAdd)
        ElseIf Left(mstrResponse, 3) = "553" Then
            mstrResponse = ""
            oTimer.Enabled = False
            iVerifiedStatus = EmailStatus.Invalid
        ElseIf Left(mstrResponse, 1) = "5" Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.SERVER_ERROR, msEmailToAdd)
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_ERROR)
		ElseIf Left(mstrResponse, 3) = "450" Then 
			mstrResponse = ""
			oTimer.Enabled = False
			miStep = 0
			oSMTP.Disconnect()
			oSMTP = Nothing
			RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.MAILBOX_LOCKED, msEmailToAdd)
			RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.MAILBOX_LOCKED)
        ElseIf Left(mstrResponse, 3) = "421" Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.MAILBOX_UNAVAILABLE, msEmailToAdd)
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_ERROR)
        ElseIf Left(mstrResponse, 3) = "451" Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.SERVER_ERROR, msEmailToAdd)
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_ERROR)
        ElseIf Left(mstrResponse, 3) = "452" Then
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.ACTION_NOT_TAKEN, msEmailToAdd)
            Disconnect()
        ElseIf mstrResponse.StartsWith("221") Then
            ' 221 means the server has ended the session, so both events are raised and the socket
            ' is closed and dropped.
            mstrResponse = ""
            oTimer.Enabled = False
            miStep = 0
            RaiseEvent AddressValidated(msActiveXInstance, False, ERROR_CODE.ACTION_NOT_TAKEN, msEmailToAdd)
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_ERROR)
            oSMTP.Disconnect()
            oSMTP = Nothing

        Else
            ' A reply not matched above, such as an unlisted 4xx code, is discarded with no event.
            ' The timer was stopped when the data arrived, so no timeout follows either.
            mstrResponse = ""
        End If
        Exit Sub

ErrHnd:

        RaiseEvent DebugErrors(msActiveXInstance, Err.Description, "ErrorCheck")
        oSMTP.Disconnect()
        oSMTP = Nothing
        mstrResponse = ""
        oTimer.Enabled = False
        miStep = 0
    End Sub
	
	Public Sub DisconnectSocket()
		On Error Resume Next
		
	End Sub
	
    Private Sub Class_Initialize()

        On Error GoTo ErrHnd
        
		' A socket exists from construction, so VerifyEmail's IsConnected check can run before any
		' Connect.
		oSMTP = New SDSocket
        oTimer.Enabled = False
        ' One tick per second; ServerTO counts these ticks.
        oTimer.Interval = 1000
        Exit Sub

ErrHnd:

        RaiseEvent DebugErrors(msActiveXInstance, Err.Description, "Class_Initialize")
        oSMTP.Disconnect()
        oSMTP = Nothing
        mstrResponse = ""
        oTimer.Enabled = False
        miStep = 0
    End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize()
	End Sub
	
	Private Sub Class_Terminate()
		On Error Resume Next
		oSMTP.Disconnect()
		oSMTP = Nothing
        oTimer = Nothing
    End Sub

    ''' <summary>
    ''' Resets the component without talking to the server. It closes the socket, swaps in a new,
    ''' disabled timer and a new socket, and raises Disconnected with NO_ERROR. If oSMTP is already
    ''' Nothing, for example after a timeout, the first call throws, the result is False and nothing
    ''' is replaced.
    ''' </summary>
    Public Function ForceDisconnect() As Boolean

        On Error GoTo ErrHnd

        oSMTP.Disconnect()
        oSMTP = Nothing
        oTimer = Nothing
        oTimer = New Timers.Timer
        oTimer.Interval = 1000
        oSMTP = New SDSocket
        ForceDisconnect = True
        RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.NO_ERROR)
        Exit Function

ErrHnd:

        ForceDisconnect = False
    End Function
	
	''' <summary>
	''' Runs once a second while enabled. After ServerTO plus one ticks without a reply, the socket
	''' is closed and Disconnected is raised with SERVER_TIMED_OUT.
	''' </summary>
	Private Sub oTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles oTimer.Elapsed
        On Error GoTo ErrHnd

        miTimeOut = miTimeOut + 1
        If miTimeOut > miServerTO Then
            oTimer.Enabled = False
            miTimeOut = 0
            oSMTP.Disconnect()
            oSMTP = Nothing
            RaiseEvent Disconnected(msActiveXInstance, ERROR_CODE.SERVER_TIMED_OUT)
        End If
		Exit Sub
		
ErrHnd: 
		
		oSMTP.Disconnect()
		oSMTP = Nothing
		mstrResponse = ""
		oTimer.Enabled = False
		miStep = 0
		RaiseEvent DebugErrors(msActiveXInstance, Err.Description, "oTimer_Timer")
	End Sub
	
	Private Sub oSMTP_DataArrived(ByVal aSender As SDSocket, ByVal aData As String) Handles oSMTP.DataArrived
        On Error GoTo ErrHnd

        ' Stopping the timer and clearing the count on every arrival makes the timeout measure
        ' silence since the last reply. Each branch that sends a command re-enables the timer.
        oTimer.Enabled = False
        miTimeOut = 0

        ' Each chunk of data replaces the previous response, and its first characters are read as
        ' the reply code. A multi-line reply arriving in one chunk is therefore classified by its
        ' first line.
        mstrResponse = aData
        If mbDebuggingOn Then
            RaiseEvent Debugging(msActiveXInstance, mstrResponse)
        End If
        ProcessIncomingRequests()
        Exit Sub

ErrHnd:

        RaiseEvent DebugErrors(msActiveXInstance, Err.Description, "oSMTP_DataArrival")
        oSMTP.Disconnect()
        oSMTP = Nothing
        mstrResponse = ""
        oTimer.Enabled = False
        miStep = 0
    End Sub
End Class
