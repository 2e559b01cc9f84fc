Public Class DomainList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private WithEvents Timer As New System.Timers.Timer
    Private blnClose As Boolean = False
    ''' <summary>
    ''' Each tick lowers Opacity by a tenth; once it reads 0, blnClose is set and the form closes.
    ''' </summary>
    Private Sub Timer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer.Elapsed
        Opacity = Opacity - 0.1
        If Opacity = 0 Then
            blnClose = True
            Close()
        End If
    End Sub

    Private Sub DomainList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fills the list from the file before the form is shown.
        LoadList()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        On Error Resume Next
        Dim i As Int16
        Dim strDomain As String = InputBox("Please enter domain name!", "Add Domain")

        ' A cancelled or empty input ends here with no change.
        If strDomain = "" Then
            Exit Sub
        End If
        Dim sErr As String = ""
        ' Validates the domain by putting it after a sample local part and passing the result to
        ' IsEMailAddress, so any domain that check rejects is refused.
        If Not IsEMailAddress("hoe@" & strDomain, sErr) Then
            MsgBox("Invalid domain name syntax!", MsgBoxStyle.Critical)
            Exit Sub
        End If


        If strDomain <> "" Then
            For i = 0 To lstDomains.Items.Count - 1
                ' The comparison ignores case. An existing entry ends the handler without adding
                ' or saving.
                If UCase(lstDomains.Items(i)) = UCase(strDomain) Then
                    Exit Sub
                End If
            Next i
            lstDomains.Items.Add(strDomain)
            ' Every successful add rewrites the whole file.
            SaveList()
        End If
    End Sub

    ''' <summary>
    ''' Reads domains.txt next to the executable, one entry per line, and appends the entries to
    ''' what the list already holds. A missing file leaves the list unchanged.
    ''' </summary>
    Private Sub LoadList()

        'loads the list

        Try
            If System.IO.File.Exists(Application.StartupPath & "\domains.txt") = False Then
                Exit Sub
            End If

            Dim fs As System.IO.StreamReader = New System.IO.StreamReader(Application.StartupPath & "\domains.txt", False)
            Do While fs.Peek <> -1
                lstDomains.Items.Add(fs.ReadLine)
            Loop
            fs.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites domains.txt with one line per list item in display order, so the file mirrors the
    ''' list.
    ''' </summary>
    Private Sub SaveList()
        'saves the list

        Dim i As Int16
        Try
            Dim fs As New System.IO.StreamWriter(Application.StartupPath & "\domains.txt", False)

            For i = 0 To lstDomains.Items.Count - 1
                fs.WriteLine(lstDomains.Items(i))
            Next

            fs.Close()


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(Application.StartupPath & "\domains.txt")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' On Error Resume Next means a failure to delete the file is ignored.
        On Error Resume Next
        If lstDomains.SelectedIndex = -1 Then
            Exit Sub
        End If
        lstDomains.Items.RemoveAt(lstDomains.SelectedIndex)
        If lstDomains.Items.Count = 0 Then
            Kill(Application.StartupPath & "\domains.txt")
            Exit Sub
        End If
        SaveList()
    End Sub
End Class
