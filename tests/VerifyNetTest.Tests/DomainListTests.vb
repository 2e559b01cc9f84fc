Imports System.IO
Imports System.Windows.Forms
Imports Verify_Net_Test
Imports Xunit

Public Class DomainListTests

    <Fact>
    Public Sub The_editor_opened_from_the_window_lists_and_deletes_the_domains()
        ' The window reads domains.txt beside the executable when it opens, as OnOpen checks.
        Dim ListFile As String = Path.Combine(Application.StartupPath, "domains.txt")
        File.WriteAllLines(ListFile, {"a.test", "b.test"})
        Dim Listed As String() = Nothing, AfterFirstDelete As String() = Nothing, Removed As Boolean
        Using Window As New frmMain
            Window.Show()
            Dim OnOpen As String() = Window.cboDomainName.Items.Cast(Of String).ToArray()

            ' Works the dialog from inside its modal loop, then quits it.
            Dim Driver As New Timer With {.Interval = 100}
            AddHandler Driver.Tick, Sub()
                                        Dim Editor As DomainList = Application.OpenForms.OfType(Of DomainList).FirstOrDefault()
                                        If Editor Is Nothing OrElse Not Editor.Visible Then Exit Sub
                                        Driver.Stop()
                                        Listed = Editor.lstDomains.Items.Cast(Of String).ToArray()
                                        ' Nothing is selected yet, so this first click deletes
                                        ' nothing. Had it removed an entry, index 1 would be out
                                        ' of range and the file would not end as a.test alone.
                                        Editor.cmdDelete.PerformClick()
                                        Editor.lstDomains.SelectedIndex = 1
                                        Editor.cmdDelete.PerformClick()
                                        AfterFirstDelete = File.ReadAllLines(ListFile)
                                        Editor.lstDomains.SelectedIndex = 0
                                        Editor.cmdDelete.PerformClick()
                                        ' Deleting the last domain removes the file rather than
                                        ' leaving it empty.
                                        Removed = Not File.Exists(ListFile)
                                        ' Button1 closes the editor, which lets the PerformClick
                                        ' below return.
                                        Editor.Button1.PerformClick()
                                    End Sub
            Driver.Start()
            Window.Button1.PerformClick()

            Assert.Equal({"a.test", "b.test"}, OnOpen)
            Assert.Equal({"a.test", "b.test"}, Listed)
            Assert.Equal({"a.test"}, AfterFirstDelete)
            Assert.True(Removed)
            ' The main window's combo box reflects the deletions once the editor has closed.
            Assert.Empty(Window.cboDomainName.Items)
        End Using
    End Sub

    <Fact>
    Public Sub The_domain_syntax_check_names_what_is_wrong()
        Dim ErrorText As String = ""
        Assert.True(IsEMailAddress("hoe@mail.verify-net.test", ErrorText))

        ' Each domain breaks a different rule: an empty label, no dot, an underscore, a space, a
        ' leading hyphen.
        For Each Domain As String In {"mail..test", "localhost", "mail_server.test", "mail.te st", "-mail.test"}
            ErrorText = ""
            Assert.False(IsEMailAddress("hoe@" & Domain, ErrorText), Domain)
            Assert.NotEqual("", ErrorText)
        Next
    End Sub

End Class
