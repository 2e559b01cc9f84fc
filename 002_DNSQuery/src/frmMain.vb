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

End Class
