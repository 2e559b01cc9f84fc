Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Declares the controls of the main window: toolbar buttons and menus, text editor settings,
    ''' two timers, docked panels with a splitter, a progress list and an address tree. Each field
    ''' is Friend WithEvents, so handlers with Handles clauses attach to whatever object the field
    ''' holds, and assigning a new object moves them to it.
    ''' </summary>
    Friend WithEvents BarButtonItem37 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem38 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem39 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem40 As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' A BarEditItem shows its value through a repository item, a reusable editor description such
    ''' as the RepositoryItemTextEdit fields declared here.
    ''' </summary>
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents sbPanel4 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents sbSave As DevExpress.XtraBars.BarLargeButtonItem
    Friend WithEvents BarLargeButtonItem13 As DevExpress.XtraBars.BarLargeButtonItem
    Friend WithEvents BarLargeButtonItem15 As DevExpress.XtraBars.BarLargeButtonItem
    Friend WithEvents BarLargeButtonItem1 As DevExpress.XtraBars.BarLargeButtonItem
    ''' <summary>
    ''' A BarSubItem opens a drop-down holding other bar items rather than acting on a click itself.
    ''' </summary>
    Friend WithEvents sbSave2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem41 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem42 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem43 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem44 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit6 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit7 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers may update controls
    ''' directly.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RightPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' A Splitter resizes the docked control placed just before it in the docking order.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents BarButtonItem32 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lvProgress As System.Windows.Forms.ListView
    ''' <summary>
    ''' Inside this class the name Thread means this column, so threading code here must write
    ''' System.Threading.Thread in full.
    ''' </summary>
    Friend WithEvents Thread As System.Windows.Forms.ColumnHeader
    Friend WithEvents Status As System.Windows.Forms.ColumnHeader
    Friend WithEvents MailServer As System.Windows.Forms.ColumnHeader
    Friend WithEvents EmailAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents Valid As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Despite its prefix this is a TreeList, not a ListView, and Email is one of its columns.
    ''' </summary>
    Friend WithEvents lvEmails As DevExpress.XtraTreeList.TreeList
    Friend WithEvents Email As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar

#End Region

    ''' <summary>
    ''' The status timers run from the moment the window opens.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Timer1.Start()
        Timer2.Start()
        LoadDomainNames()
    End Sub

    ''' <summary>
    ''' Opens the domain list editor; the names it saved are listed again once it closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Using Editor As New DomainList
            Editor.ShowDialog(Me)
        End Using
        LoadDomainNames()
    End Sub

    ''' <summary>
    ''' Lists the names of domains.txt beside the program, one a line, as DomainList saves them.
    ''' </summary>
    Private Sub LoadDomainNames()
        cboDomainName.Items.Clear()
        If System.IO.File.Exists(Application.StartupPath & "\domains.txt") Then
            cboDomainName.Items.AddRange(System.IO.File.ReadAllLines(Application.StartupPath & "\domains.txt"))
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        sbTime.Caption = Now.ToLongTimeString()
    End Sub

    ''' <summary>
    ''' Shows the thread count chosen on the slider, the rows of the progress list and the
    ''' addresses collected.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        lblThreads.Text = "Threads: " & Slider1.Value
        sbCheckedEmails.Caption = "Checked: " & lvProgress.Items.Count
        sbValidEmails.Caption = "Valid: " & lvEmails.Nodes.Count
    End Sub
End Class
