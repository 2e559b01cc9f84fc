Imports System.Threading
Imports System.Windows.Forms
Imports Verify_Net_Test
Imports Xunit

Public Class MainWindowTests

    ''' <summary>Pumps the window's messages until Done holds, for at most five seconds.</summary>
    Friend Shared Sub WaitFor(ByVal Done As Func(Of Boolean))
        ' WaitFor asserts nothing itself. When the deadline passes, the caller's assertions report
        ' what never happened.
        Dim Deadline As Date = Now.AddSeconds(5)
        Do Until Done() OrElse Now > Deadline
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    <Fact>
    Public Sub The_window_builds_with_its_layout_and_resources()
        Using Window As New frmMain
            ' The image counts and non-null icon and background check that the designer's
            ' resources loaded.
            Assert.Equal(18, Window.ImageList1.Images.Count)
            Assert.Equal(9, Window.ImageList3.Images.Count)
            Assert.NotNull(Window.Icon)
            Assert.NotNull(Window.Panel3.BackgroundImage)
            ' The stub BarManager keeps whatever the designer assigns, so this checks the
            ' designer's wiring rather than any drawn status bar.
            Assert.Same(Window.Bar5, Window.BarManager1.StatusBar)
            Assert.Equal(4, Window.Bar5.LinksPersistInfo.Count)
            Assert.Same(Window.Panel1, Window.cboDomainName.Parent)
            Assert.Equal(New String() {"Thread", "Status", "Mail Server", "Email Address", "Valid"},
                         Window.lvProgress.Columns.Cast(Of ColumnHeader).Select(Function(Column) Column.Text).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub The_timers_show_the_time_threads_and_counts()
        Using Window As New frmMain
            Window.Show()
            ' The timers turn the slider value into the threads label. They turn two progress rows
            ' into the checked count, and one email node into the valid count.
            Window.Slider1.Value = 7
            Window.lvProgress.Items.Add("1")
            Window.lvProgress.Items.Add("2")
            Window.lvEmails.Nodes.Add(New DevExpress.XtraTreeList.Nodes.TreeListNode)

            WaitFor(Function() Window.lblThreads.Text = "Threads: 7" AndAlso Window.sbTime.Caption <> "")

            Assert.Equal("Threads: 7", Window.lblThreads.Text)
            Assert.Equal("Checked: 2", Window.sbCheckedEmails.Caption)
            Assert.Equal("Valid: 1", Window.sbValidEmails.Caption)
            ' sbTime must hold a time that Date.Parse accepts, no more than three seconds old.
            Assert.True(Date.Now - Date.Parse(Window.sbTime.Caption) < TimeSpan.FromSeconds(3))
        End Using
    End Sub

End Class
