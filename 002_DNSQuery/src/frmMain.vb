Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private WithEvents DNS As New DnsQuery

    Public Sub New()
        MyBase.New()

        'Required by the Windows Form Designer
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler DNS.Finished, AddressOf DNS_Finished
        ' Must follow InitializeComponent, which creates btnGo; before that it is Nothing.
        AddHandler btnGo.Click, AddressOf btnGo_Click
    End Sub

    ''' <summary>
    ''' Sends an MX query for the name in txtQuery to the default name server; the answer comes
    ''' through DNS_Finished.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        txtResult.Text = ""
        DNS.Query = txtQuery.Text
        DNS.Query_Type = DnsQuery.QueryType.MX
        DNS.NameServer = DNS.GetDefaultNS()
        DNS.TimeOut = 5
        DNS.GetDnsQuery()
    End Sub

    ''' <summary>
    ''' Finished comes on other threads, so the result is written on the window's thread: the
    ''' message of an error, else one line for each record and the response time.
    ''' </summary>
    Private Sub DNS_Finished(ByVal RequestID As String, ByVal Message As String, ByVal ErrorOccurred As Boolean)
        Dim Lines As New System.Text.StringBuilder
        If ErrorOccurred Then
            Lines.AppendLine(Message)
        Else
            For Each Section As DnsQuery.IAnswer() In New DnsQuery.IAnswer()() {DNS.Response.Answers, DNS.Response.Authorities, DNS.Response.Additionals}
                If Section IsNot Nothing Then
                    For Each Answer As DnsQuery.IAnswer In Section
                        Lines.AppendLine(Answer.ToString())
                    Next
                End If
            Next
            Lines.AppendLine("Response time: " & DNS.ResponseTime & " s")
        End If
        BeginInvoke(New Action(Of String)(AddressOf ShowResult), Lines.ToString())
    End Sub

    Private Sub ShowResult(ByVal Text As String)
        txtResult.Text = Text
    End Sub

End Class
