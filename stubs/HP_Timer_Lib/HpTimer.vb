' Stand-in for HP_Timer_Lib.HpTimer, which no registry serves: only what 002's DnsQuery calls,
' measured for real with a Stopwatch.
Public Class HpTimer

    Public Enum TIMER_FORMAT
        SECONDS
    End Enum

    Private ReadOnly mWatch As New Stopwatch

    Public Property RequestType As TIMER_FORMAT

    Public Sub StartTimer()
        mWatch.Restart()
    End Sub

    Public Sub StopTimer()
        mWatch.Stop()
    End Sub

    ''' <summary>
    ''' The time between StartTimer and StopTimer, in the unit RequestType names.
    ''' </summary>
    Public ReadOnly Property ElapsedTime As Double
        Get
            Return mWatch.Elapsed.TotalSeconds
        End Get
    End Property

End Class
