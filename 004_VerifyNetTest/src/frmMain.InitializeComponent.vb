Imports System.IO
Imports System.Threading
Imports vb = Microsoft.VisualBasic
Imports System.Net.Sockets
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraEditors

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Slider1 = New System.Windows.Forms.TrackBar
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboDomainName = New System.Windows.Forms.ComboBox
        Me.lblThreads = New System.Windows.Forms.Label
        Me.Bar2 = New DevExpress.XtraBars.Bar
        Me.Bar1 = New DevExpress.XtraBars.Bar
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager
        Me.Bar3 = New DevExpress.XtraBars.Bar
        Me.BarSubItem7 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem30 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem31 = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem9 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem35 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem32 = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem
        Me.Bar4 = New DevExpress.XtraBars.Bar
        Me.tbExit = New DevExpress.XtraBars.BarLargeButtonItem
        Me.tbSave = New DevExpress.XtraBars.BarLargeButtonItem
        Me.tbStart = New DevExpress.XtraBars.BarLargeButtonItem
        Me.tbStop = New DevExpress.XtraBars.BarLargeButtonItem
        Me.tbReset = New DevExpress.XtraBars.BarLargeButtonItem
        Me.tbSettings = New DevExpress.XtraBars.BarLargeButtonItem
        Me.tbHelp = New DevExpress.XtraBars.BarLargeButtonItem
        Me.tbHome = New DevExpress.XtraBars.BarLargeButtonItem
        Me.Bar5 = New DevExpress.XtraBars.Bar
        Me.sbTime = New DevExpress.XtraBars.BarStaticItem
        Me.sbValidEmails = New DevExpress.XtraBars.BarStaticItem
        Me.sbCheckedEmails = New DevExpress.XtraBars.BarStaticItem
        Me.sbEmailsPerHour = New DevExpress.XtraBars.BarStaticItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem4 = New DevExpress.XtraBars.BarSubItem
        Me.BarSubItem5 = New DevExpress.XtraBars.BarSubItem
        Me.BarListItem1 = New DevExpress.XtraBars.BarListItem
        Me.BarToolbarsListItem1 = New DevExpress.XtraBars.BarToolbarsListItem
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem
        Me.xi = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem12 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem13 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem16 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem17 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem18 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem19 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem20 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem25 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem21 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem22 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem23 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem24 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem14 = New DevExpress.XtraBars.BarButtonItem
        Me.BarStaticItem4 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem5 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem6 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem7 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem8 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem9 = New DevExpress.XtraBars.BarStaticItem
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem6 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem15 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem28 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem26 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem27 = New DevExpress.XtraBars.BarButtonItem
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem
        Me.BarButtonItem29 = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem8 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem33 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem34 = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem10 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem36 = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem11 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem37 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem38 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem39 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem40 = New DevExpress.XtraBars.BarButtonItem
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.sbPanel4 = New DevExpress.XtraBars.BarStaticItem
        Me.sbSave = New DevExpress.XtraBars.BarLargeButtonItem
        Me.BarLargeButtonItem13 = New DevExpress.XtraBars.BarLargeButtonItem
        Me.BarLargeButtonItem15 = New DevExpress.XtraBars.BarLargeButtonItem
        Me.ProgressBarStatusBar = New DevExpress.XtraBars.BarEditItem
        Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Me.BarLargeButtonItem1 = New DevExpress.XtraBars.BarLargeButtonItem
        Me.sbSave2 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem41 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem42 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem43 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem44 = New DevExpress.XtraBars.BarButtonItem
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.RepositoryItemTextEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.RepositoryItemTextEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.RepositoryItemTextEdit6 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.RepositoryItemTextEdit7 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PanelLeft = New System.Windows.Forms.Panel
        Me.lvProgress = New System.Windows.Forms.ListView
        Me.Thread = New System.Windows.Forms.ColumnHeader
        Me.Status = New System.Windows.Forms.ColumnHeader
        Me.MailServer = New System.Windows.Forms.ColumnHeader
        Me.EmailAddress = New System.Windows.Forms.ColumnHeader
        Me.Valid = New System.Windows.Forms.ColumnHeader
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.RightPanel = New System.Windows.Forms.Panel
        Me.lvEmails = New DevExpress.XtraTreeList.TreeList
        Me.Email = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.Slider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLeft.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.RightPanel.SuspendLayout()
        CType(Me.lvEmails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "doc1"
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "The Asphalt World"
        Me.DefaultLookAndFeel1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Skin
        Me.DefaultLookAndFeel1.LookAndFeel.UseWindowsXPTheme = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Slider1)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboDomainName)
        Me.Panel1.Controls.Add(Me.lblThreads)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 77)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(852, 37)
        Me.Panel1.TabIndex = 43
        '
        'Slider1
        '
        Me.Slider1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Slider1.Location = New System.Drawing.Point(474, 8)
        Me.Slider1.Maximum = 150
        Me.Slider1.Minimum = 1
        Me.Slider1.Name = "Slider1"
        Me.Slider1.Size = New System.Drawing.Size(176, 45)
        Me.Slider1.TabIndex = 15
        Me.Slider1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.Slider1.Value = 1
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImageIndex = 13
        Me.Button1.Location = New System.Drawing.Point(299, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 21)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Edit"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(11, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Enter Domain Name "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboDomainName
        '
        Me.cboDomainName.Location = New System.Drawing.Point(122, 9)
        Me.cboDomainName.Name = "cboDomainName"
        Me.cboDomainName.Size = New System.Drawing.Size(160, 21)
        Me.cboDomainName.TabIndex = 11
        '
        'lblThreads
        '
        Me.lblThreads.BackColor = System.Drawing.Color.Transparent
        Me.lblThreads.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThreads.ForeColor = System.Drawing.Color.Black
        Me.lblThreads.Location = New System.Drawing.Point(376, 8)
        Me.lblThreads.Name = "lblThreads"
        Me.lblThreads.Size = New System.Drawing.Size(92, 16)
        Me.lblThreads.TabIndex = 9
        '
        'Bar2
        '
        Me.Bar2.BarName = "Toolbar"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 1
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.OptionsBar.AllowRename = True
        Me.Bar2.Text = "Toolbar"
        '
        'Bar1
        '
        Me.Bar1.BarName = "Menu"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.OptionsBar.AllowRename = True
        Me.Bar1.Text = "Menu"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "")
        Me.ImageList1.Images.SetKeyName(13, "")
        Me.ImageList1.Images.SetKeyName(14, "")
        Me.ImageList1.Images.SetKeyName(15, "Printer.ico")
        Me.ImageList1.Images.SetKeyName(16, "printer3.png")
        Me.ImageList1.Images.SetKeyName(17, "printer.png")
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3, Me.Bar4, Me.Bar5})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Images = Me.ImageList1
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.BarButtonItem2, Me.BarSubItem4, Me.BarSubItem5, Me.tbStart, Me.tbStop, Me.BarListItem1, Me.BarToolbarsListItem1, Me.BarSubItem1, Me.BarStaticItem2, Me.xi, Me.BarStaticItem3, Me.BarSubItem2, Me.BarStaticItem4, Me.BarStaticItem5, Me.BarStaticItem6, Me.BarStaticItem7, Me.BarStaticItem8, Me.BarStaticItem9, Me.BarButtonItem3, Me.BarSubItem3, Me.BarButtonItem4, Me.BarButtonItem5, Me.BarButtonItem6, Me.BarButtonItem7, Me.BarButtonItem8, Me.BarButtonItem9, Me.BarButtonItem10, Me.BarButtonItem11, Me.BarButtonItem12, Me.BarButtonItem13, Me.BarButtonItem14, Me.BarSubItem6, Me.BarButtonItem15, Me.BarButtonItem16, Me.BarButtonItem17, Me.BarButtonItem18, Me.BarButtonItem19, Me.BarButtonItem20, Me.BarButtonItem21, Me.BarButtonItem22, Me.BarButtonItem23, Me.BarButtonItem24, Me.BarButtonItem25, Me.BarButtonItem26, Me.tbReset, Me.BarButtonItem27, Me.BarButtonItem28, Me.BarEditItem1, Me.BarStaticItem1, Me.BarButtonItem29, Me.BarSubItem7, Me.BarButtonItem30, Me.BarButtonItem31, Me.BarSubItem8, Me.BarButtonItem33, Me.BarButtonItem34, Me.BarSubItem9, Me.BarButtonItem35, Me.BarSubItem10, Me.BarButtonItem36, Me.BarSubItem11, Me.BarButtonItem37, Me.BarButtonItem38, Me.BarButtonItem39, Me.BarButtonItem40, Me.BarEditItem2, Me.sbTime, Me.sbValidEmails, Me.sbCheckedEmails, Me.sbPanel4, Me.sbSave, Me.tbHelp, Me.tbExit, Me.tbHome, Me.tbSettings, Me.BarLargeButtonItem13, Me.BarLargeButtonItem15, Me.ProgressBarStatusBar, Me.BarLargeButtonItem1, Me.sbSave2, Me.BarButtonItem41, Me.BarButtonItem42, Me.tbSave, Me.BarButtonItem43, Me.BarButtonItem44, Me.sbEmailsPerHour, Me.BarButtonItem32})
        Me.BarManager1.MainMenu = Me.Bar3
        Me.BarManager1.MaxItemId = 129
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemTextEdit2, Me.RepositoryItemTextEdit3, Me.RepositoryItemTextEdit4, Me.RepositoryItemTextEdit5, Me.RepositoryItemTextEdit6, Me.RepositoryItemTextEdit7, Me.RepositoryItemProgressBar1})
        Me.BarManager1.StatusBar = Me.Bar5
        '
        'Bar3
        '
        Me.Bar3.BarName = "Custom 1"
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem7), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem9), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DisableCustomization = True
        Me.Bar3.OptionsBar.MultiLine = True
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Custom 1"
        '
        'BarSubItem7
        '
        Me.BarSubItem7.Caption = "&File  "
        Me.BarSubItem7.Id = 68
        Me.BarSubItem7.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem30), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem31)})
        Me.BarSubItem7.Name = "BarSubItem7"
        '
        'BarButtonItem30
        '
        Me.BarButtonItem30.Caption = "Save Emails"
        Me.BarButtonItem30.Id = 69
        Me.BarButtonItem30.Name = "BarButtonItem30"
        '
        'BarButtonItem31
        '
        Me.BarButtonItem31.Caption = "E&xit"
        Me.BarButtonItem31.Id = 70
        Me.BarButtonItem31.Name = "BarButtonItem31"
        '
        'BarSubItem9
        '
        Me.BarSubItem9.Caption = "&Tools  "
        Me.BarSubItem9.Id = 75
        Me.BarSubItem9.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem35), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem32)})
        Me.BarSubItem9.Name = "BarSubItem9"
        '
        'BarButtonItem35
        '
        Me.BarButtonItem35.Caption = "Merge Email Lists"
        Me.BarButtonItem35.Id = 76
        Me.BarButtonItem35.Name = "BarButtonItem35"
        '
        'BarButtonItem32
        '
        Me.BarButtonItem32.Caption = "Debug Window"
        Me.BarButtonItem32.Id = 128
        Me.BarButtonItem32.Name = "BarButtonItem32"
        Me.BarButtonItem32.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarSubItem3
        '
        Me.BarSubItem3.Caption = "Settings  "
        Me.BarSubItem3.Id = 31
        Me.BarSubItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem4)})
        Me.BarSubItem3.Name = "BarSubItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Config"
        Me.BarButtonItem4.Id = 32
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "&Help"
        Me.BarSubItem1.Id = 18
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem6), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem7), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem9), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem8), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem10)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Help Contents and Index"
        Me.BarButtonItem3.Id = 30
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "Registration"
        Me.BarButtonItem6.Id = 34
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Caption = "Ordering Information"
        Me.BarButtonItem7.Id = 35
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "Northwind Labs Home Page"
        Me.BarButtonItem9.Id = 37
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Caption = "System Information"
        Me.BarButtonItem8.Id = 36
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Caption = "About Power Email Collector..."
        Me.BarButtonItem10.Id = 38
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'Bar4
        '
        Me.Bar4.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.Bar4.Appearance.Options.UseBackColor = True
        Me.Bar4.BarName = "Custom 2"
        Me.Bar4.DockCol = 0
        Me.Bar4.DockRow = 1
        Me.Bar4.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar4.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tbExit), New DevExpress.XtraBars.LinkPersistInfo(Me.tbSave), New DevExpress.XtraBars.LinkPersistInfo(Me.tbStart, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tbStop), New DevExpress.XtraBars.LinkPersistInfo(Me.tbReset), New DevExpress.XtraBars.LinkPersistInfo(Me.tbSettings, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tbHelp), New DevExpress.XtraBars.LinkPersistInfo(Me.tbHome)})
        Me.Bar4.OptionsBar.AllowQuickCustomization = False
        Me.Bar4.OptionsBar.DisableCustomization = True
        Me.Bar4.OptionsBar.UseWholeRow = True
        Me.Bar4.Text = "Custom 2"
        '
        'tbExit
        '
        Me.tbExit.Caption = "    Exit  "
        Me.tbExit.Id = 94
        Me.tbExit.ImageIndex = 1
        Me.tbExit.Name = "tbExit"
        Me.tbExit.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'tbSave
        '
        Me.tbSave.Caption = " Save "
        Me.tbSave.Id = 122
        Me.tbSave.ImageIndex = 7
        Me.tbSave.Name = "tbSave"
        Me.tbSave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'tbStart
        '
        Me.tbStart.Caption = "  Start  "
        Me.tbStart.Id = 8
        Me.tbStart.ImageIndex = 5
        Me.tbStart.Name = "tbStart"
        Me.tbStart.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'tbStop
        '
        Me.tbStop.Caption = "  Stop  "
        Me.tbStop.Enabled = False
        Me.tbStop.Id = 9
        Me.tbStop.ImageIndex = 4
        Me.tbStop.Name = "tbStop"
        Me.tbStop.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'tbReset
        '
        Me.tbReset.Caption = "  Reset  "
        Me.tbReset.Enabled = False
        Me.tbReset.Id = 57
        Me.tbReset.ImageIndex = 8
        Me.tbReset.Name = "tbReset"
        Me.tbReset.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'tbSettings
        '
        Me.tbSettings.Caption = " Settings"
        Me.tbSettings.Id = 97
        Me.tbSettings.ImageIndex = 12
        Me.tbSettings.Name = "tbSettings"
        Me.tbSettings.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'tbHelp
        '
        Me.tbHelp.Caption = "  Help  "
        Me.tbHelp.Id = 91
        Me.tbHelp.ImageIndex = 2
        Me.tbHelp.Name = "tbHelp"
        Me.tbHelp.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'tbHome
        '
        Me.tbHome.Caption = " Home"
        Me.tbHome.Id = 96
        Me.tbHome.ImageIndex = 10
        Me.tbHome.Name = "tbHome"
        Me.tbHome.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'Bar5
        '
        Me.Bar5.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Bar5.Appearance.Options.UseBackColor = True
        Me.Bar5.BarName = "Custom 3"
        Me.Bar5.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar5.DockCol = 0
        Me.Bar5.DockRow = 0
        Me.Bar5.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar5.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.sbTime), New DevExpress.XtraBars.LinkPersistInfo(Me.sbValidEmails), New DevExpress.XtraBars.LinkPersistInfo(Me.sbCheckedEmails), New DevExpress.XtraBars.LinkPersistInfo(Me.sbEmailsPerHour)})
        Me.Bar5.OptionsBar.AllowQuickCustomization = False
        Me.Bar5.OptionsBar.DrawDragBorder = False
        Me.Bar5.OptionsBar.UseWholeRow = True
        Me.Bar5.Text = "Custom 3"
        '
        'sbTime
        '
        Me.sbTime.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.sbTime.Id = 86
        Me.sbTime.Name = "sbTime"
        Me.sbTime.TextAlignment = System.Drawing.StringAlignment.Near
        Me.sbTime.Width = 32
        '
        'sbValidEmails
        '
        Me.sbValidEmails.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.sbValidEmails.Id = 87
        Me.sbValidEmails.Name = "sbValidEmails"
        Me.sbValidEmails.TextAlignment = System.Drawing.StringAlignment.Near
        Me.sbValidEmails.Width = 32
        '
        'sbCheckedEmails
        '
        Me.sbCheckedEmails.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.sbCheckedEmails.Id = 88
        Me.sbCheckedEmails.Name = "sbCheckedEmails"
        Me.sbCheckedEmails.TextAlignment = System.Drawing.StringAlignment.Near
        Me.sbCheckedEmails.Width = 32
        '
        'sbEmailsPerHour
        '
        Me.sbEmailsPerHour.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.sbEmailsPerHour.Id = 127
        Me.sbEmailsPerHour.Name = "sbEmailsPerHour"
        Me.sbEmailsPerHour.TextAlignment = System.Drawing.StringAlignment.Near
        Me.sbEmailsPerHour.Width = 32
        '
        'barDockControlTop
        '
        Me.barDockControlTop.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.barDockControlTop.Appearance.BackColor2 = System.Drawing.Color.Transparent
        Me.barDockControlTop.Appearance.BorderColor = System.Drawing.Color.Gray
        Me.barDockControlTop.Appearance.Options.UseBackColor = True
        Me.barDockControlTop.Appearance.Options.UseBorderColor = True
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Open"
        Me.BarButtonItem1.Id = 2
        Me.BarButtonItem1.ImageIndex = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        Me.BarButtonItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Settings"
        Me.BarButtonItem2.Id = 3
        Me.BarButtonItem2.ImageIndex = 3
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarSubItem4
        '
        Me.BarSubItem4.Caption = "User Manual"
        Me.BarSubItem4.Id = 5
        Me.BarSubItem4.Name = "BarSubItem4"
        '
        'BarSubItem5
        '
        Me.BarSubItem5.Caption = "About Us"
        Me.BarSubItem5.Id = 6
        Me.BarSubItem5.Name = "BarSubItem5"
        '
        'BarListItem1
        '
        Me.BarListItem1.Caption = "&File"
        Me.BarListItem1.Id = 15
        Me.BarListItem1.Name = "BarListItem1"
        '
        'BarToolbarsListItem1
        '
        Me.BarToolbarsListItem1.Caption = "BarToolbarsListItem1"
        Me.BarToolbarsListItem1.Id = 17
        Me.BarToolbarsListItem1.Name = "BarToolbarsListItem1"
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.Caption = "About Us"
        Me.BarStaticItem2.Id = 19
        Me.BarStaticItem2.Name = "BarStaticItem2"
        Me.BarStaticItem2.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'xi
        '
        Me.xi.Caption = "&File   "
        Me.xi.Id = 20
        Me.xi.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem11)})
        Me.xi.Name = "xi"
        '
        'BarButtonItem11
        '
        Me.BarButtonItem11.Caption = "E&xit"
        Me.BarButtonItem11.Id = 39
        Me.BarButtonItem11.Name = "BarButtonItem11"
        '
        'BarStaticItem3
        '
        Me.BarStaticItem3.Caption = "Exit"
        Me.BarStaticItem3.Id = 21
        Me.BarStaticItem3.Name = "BarStaticItem3"
        Me.BarStaticItem3.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "Skin"
        Me.BarSubItem2.Id = 23
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem12), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem13), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem16), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem17), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem18), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem19), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem20), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem25), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem21), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem22), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem23), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem24), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem14)})
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'BarButtonItem12
        '
        Me.BarButtonItem12.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem12.Caption = "Mac OS"
        Me.BarButtonItem12.Id = 40
        Me.BarButtonItem12.Name = "BarButtonItem12"
        Me.BarButtonItem12.Tag = "MacOS"
        '
        'BarButtonItem13
        '
        Me.BarButtonItem13.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem13.Caption = "Windows Longhorn"
        Me.BarButtonItem13.Id = 41
        Me.BarButtonItem13.Name = "BarButtonItem13"
        Me.BarButtonItem13.Tag = "Longhorn"
        '
        'BarButtonItem16
        '
        Me.BarButtonItem16.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem16.Caption = "Calmness"
        Me.BarButtonItem16.Id = 46
        Me.BarButtonItem16.Name = "BarButtonItem16"
        Me.BarButtonItem16.Tag = "Calmness"
        '
        'BarButtonItem17
        '
        Me.BarButtonItem17.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem17.Caption = "Diamond Blue"
        Me.BarButtonItem17.Id = 47
        Me.BarButtonItem17.Name = "BarButtonItem17"
        Me.BarButtonItem17.Tag = "DiamondBlue"
        '
        'BarButtonItem18
        '
        Me.BarButtonItem18.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem18.Caption = "Orange Glass"
        Me.BarButtonItem18.Id = 48
        Me.BarButtonItem18.Name = "BarButtonItem18"
        Me.BarButtonItem18.Tag = "OrangeGlass"
        '
        'BarButtonItem19
        '
        Me.BarButtonItem19.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem19.Caption = "Mid Summer"
        Me.BarButtonItem19.Id = 49
        Me.BarButtonItem19.Name = "BarButtonItem19"
        Me.BarButtonItem19.Tag = "MidSummer"
        '
        'BarButtonItem20
        '
        Me.BarButtonItem20.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem20.Caption = "MP 10"
        Me.BarButtonItem20.Id = 50
        Me.BarButtonItem20.Name = "BarButtonItem20"
        Me.BarButtonItem20.Tag = "MP10"
        '
        'BarButtonItem25
        '
        Me.BarButtonItem25.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem25.Caption = "MSN"
        Me.BarButtonItem25.Id = 55
        Me.BarButtonItem25.Name = "BarButtonItem25"
        Me.BarButtonItem25.Tag = "MSN"
        '
        'BarButtonItem21
        '
        Me.BarButtonItem21.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem21.Caption = "One Blue"
        Me.BarButtonItem21.Id = 51
        Me.BarButtonItem21.Name = "BarButtonItem21"
        Me.BarButtonItem21.Tag = "OneBlue"
        '
        'BarButtonItem22
        '
        Me.BarButtonItem22.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem22.Caption = "Page"
        Me.BarButtonItem22.Id = 52
        Me.BarButtonItem22.Name = "BarButtonItem22"
        Me.BarButtonItem22.Tag = "Page"
        '
        'BarButtonItem23
        '
        Me.BarButtonItem23.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem23.Caption = "Real One"
        Me.BarButtonItem23.Id = 53
        Me.BarButtonItem23.Name = "BarButtonItem23"
        Me.BarButtonItem23.Tag = "RealOne"
        '
        'BarButtonItem24
        '
        Me.BarButtonItem24.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem24.Caption = "XP Orange"
        Me.BarButtonItem24.Id = 54
        Me.BarButtonItem24.Name = "BarButtonItem24"
        Me.BarButtonItem24.Tag = "XPOrange"
        '
        'BarButtonItem14
        '
        Me.BarButtonItem14.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem14.Caption = "No Skin"
        Me.BarButtonItem14.Id = 42
        Me.BarButtonItem14.Name = "BarButtonItem14"
        Me.BarButtonItem14.Tag = "NoSkin"
        '
        'BarStaticItem4
        '
        Me.BarStaticItem4.Caption = "Mac OS"
        Me.BarStaticItem4.Id = 24
        Me.BarStaticItem4.Name = "BarStaticItem4"
        Me.BarStaticItem4.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarStaticItem5
        '
        Me.BarStaticItem5.Caption = "No Skin"
        Me.BarStaticItem5.Id = 25
        Me.BarStaticItem5.Name = "BarStaticItem5"
        Me.BarStaticItem5.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarStaticItem6
        '
        Me.BarStaticItem6.Caption = "Registration"
        Me.BarStaticItem6.Id = 26
        Me.BarStaticItem6.Name = "BarStaticItem6"
        Me.BarStaticItem6.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarStaticItem7
        '
        Me.BarStaticItem7.Caption = "Help Contents and Index"
        Me.BarStaticItem7.Id = 27
        Me.BarStaticItem7.Name = "BarStaticItem7"
        Me.BarStaticItem7.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarStaticItem8
        '
        Me.BarStaticItem8.Caption = "Ordering Information"
        Me.BarStaticItem8.Id = 28
        Me.BarStaticItem8.Name = "BarStaticItem8"
        Me.BarStaticItem8.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarStaticItem9
        '
        Me.BarStaticItem9.Caption = "-"
        Me.BarStaticItem9.Id = 29
        Me.BarStaticItem9.Name = "BarStaticItem9"
        Me.BarStaticItem9.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "&Exit"
        Me.BarButtonItem5.Id = 33
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarSubItem6
        '
        Me.BarSubItem6.Caption = "Tools   "
        Me.BarSubItem6.Id = 44
        Me.BarSubItem6.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem15), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem28)})
        Me.BarSubItem6.Name = "BarSubItem6"
        '
        'BarButtonItem15
        '
        Me.BarButtonItem15.Caption = "Tag Editor"
        Me.BarButtonItem15.Id = 45
        Me.BarButtonItem15.Name = "BarButtonItem15"
        '
        'BarButtonItem28
        '
        Me.BarButtonItem28.Caption = "View Output Folder"
        Me.BarButtonItem28.Id = 60
        Me.BarButtonItem28.Name = "BarButtonItem28"
        '
        'BarButtonItem26
        '
        Me.BarButtonItem26.Caption = "Mixer"
        Me.BarButtonItem26.Id = 56
        Me.BarButtonItem26.ImageIndex = 2
        Me.BarButtonItem26.Name = "BarButtonItem26"
        Me.BarButtonItem26.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItem27
        '
        Me.BarButtonItem27.Caption = "System Volume"
        Me.BarButtonItem27.Id = 59
        Me.BarButtonItem27.Name = "BarButtonItem27"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "sdfsssssssssssssssssssssssss"
        Me.BarEditItem1.Edit = Me.RepositoryItemTextEdit2
        Me.BarEditItem1.Id = 65
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.AutoHeight = False
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.BarStaticItem1.Border = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.BarStaticItem1.Id = 66
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
        Me.BarStaticItem1.Width = 32
        '
        'BarButtonItem29
        '
        Me.BarButtonItem29.Caption = "File"
        Me.BarButtonItem29.Id = 67
        Me.BarButtonItem29.Name = "BarButtonItem29"
        '
        'BarSubItem8
        '
        Me.BarSubItem8.Caption = "&File"
        Me.BarSubItem8.Id = 72
        Me.BarSubItem8.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem33), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem34)})
        Me.BarSubItem8.Name = "BarSubItem8"
        '
        'BarButtonItem33
        '
        Me.BarButtonItem33.Caption = "Save"
        Me.BarButtonItem33.Id = 73
        Me.BarButtonItem33.Name = "BarButtonItem33"
        '
        'BarButtonItem34
        '
        Me.BarButtonItem34.Caption = "E&xit"
        Me.BarButtonItem34.Id = 74
        Me.BarButtonItem34.Name = "BarButtonItem34"
        '
        'BarSubItem10
        '
        Me.BarSubItem10.Caption = "Options"
        Me.BarSubItem10.Id = 77
        Me.BarSubItem10.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem36)})
        Me.BarSubItem10.Name = "BarSubItem10"
        '
        'BarButtonItem36
        '
        Me.BarButtonItem36.Caption = "Settings"
        Me.BarButtonItem36.Id = 78
        Me.BarButtonItem36.Name = "BarButtonItem36"
        '
        'BarSubItem11
        '
        Me.BarSubItem11.Caption = "&Help"
        Me.BarSubItem11.Id = 79
        Me.BarSubItem11.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem37), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem38), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem39), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem40), New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditItem2)})
        Me.BarSubItem11.Name = "BarSubItem11"
        '
        'BarButtonItem37
        '
        Me.BarButtonItem37.Caption = "Help Contents"
        Me.BarButtonItem37.Id = 80
        Me.BarButtonItem37.Name = "BarButtonItem37"
        '
        'BarButtonItem38
        '
        Me.BarButtonItem38.Caption = "Registration"
        Me.BarButtonItem38.Id = 81
        Me.BarButtonItem38.Name = "BarButtonItem38"
        '
        'BarButtonItem39
        '
        Me.BarButtonItem39.Caption = "Order Information"
        Me.BarButtonItem39.Id = 82
        Me.BarButtonItem39.Name = "BarButtonItem39"
        '
        'BarButtonItem40
        '
        Me.BarButtonItem40.Caption = "-"
        Me.BarButtonItem40.Id = 83
        Me.BarButtonItem40.Name = "BarButtonItem40"
        '
        'BarEditItem2
        '
        Me.BarEditItem2.Caption = "BarEditItem2"
        Me.BarEditItem2.Edit = Me.RepositoryItemTextEdit3
        Me.BarEditItem2.Id = 84
        Me.BarEditItem2.Name = "BarEditItem2"
        '
        'RepositoryItemTextEdit3
        '
        Me.RepositoryItemTextEdit3.AutoHeight = False
        Me.RepositoryItemTextEdit3.Name = "RepositoryItemTextEdit3"
        '
        'sbPanel4
        '
        Me.sbPanel4.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.sbPanel4.Id = 89
        Me.sbPanel4.Name = "sbPanel4"
        Me.sbPanel4.TextAlignment = System.Drawing.StringAlignment.Near
        Me.sbPanel4.Width = 32
        '
        'sbSave
        '
        Me.sbSave.ActAsDropDown = True
        Me.sbSave.AllowAllUp = True
        Me.sbSave.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.sbSave.Caption = " Save "
        Me.sbSave.Id = 90
        Me.sbSave.ImageIndex = 7
        Me.sbSave.Name = "sbSave"
        Me.sbSave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarLargeButtonItem13
        '
        Me.BarLargeButtonItem13.Caption = "Fast Mode"
        Me.BarLargeButtonItem13.Id = 102
        Me.BarLargeButtonItem13.ImageIndex = 13
        Me.BarLargeButtonItem13.Name = "BarLargeButtonItem13"
        Me.BarLargeButtonItem13.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarLargeButtonItem15
        '
        Me.BarLargeButtonItem15.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarLargeButtonItem15.Caption = " Fast Mode "
        Me.BarLargeButtonItem15.Id = 104
        Me.BarLargeButtonItem15.ImageIndex = 14
        Me.BarLargeButtonItem15.Name = "BarLargeButtonItem15"
        Me.BarLargeButtonItem15.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'ProgressBarStatusBar
        '
        Me.ProgressBarStatusBar.AutoFillWidth = True
        Me.ProgressBarStatusBar.Border = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.ProgressBarStatusBar.Caption = "BarEditItem3"
        Me.ProgressBarStatusBar.Edit = Me.RepositoryItemProgressBar1
        Me.ProgressBarStatusBar.Id = 108
        Me.ProgressBarStatusBar.Name = "ProgressBarStatusBar"
        Me.ProgressBarStatusBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemProgressBar1
        '
        Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
        '
        'BarLargeButtonItem1
        '
        Me.BarLargeButtonItem1.Caption = "BarLargeButtonItem1"
        Me.BarLargeButtonItem1.Id = 109
        Me.BarLargeButtonItem1.Name = "BarLargeButtonItem1"
        '
        'sbSave2
        '
        Me.sbSave2.Border = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
        Me.sbSave2.Caption = "Save"
        Me.sbSave2.Id = 111
        Me.sbSave2.ImageIndex = 7
        Me.sbSave2.MenuAppearance.Menu.Options.UseTextOptions = True
        Me.sbSave2.MenuAppearance.Menu.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.sbSave2.MenuAppearance.Menu.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.sbSave2.MenuAppearance.MenuBar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.sbSave2.Name = "sbSave2"
        Me.sbSave2.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItem41
        '
        Me.BarButtonItem41.Caption = "Save Verified Emails"
        Me.BarButtonItem41.Id = 119
        Me.BarButtonItem41.Name = "BarButtonItem41"
        '
        'BarButtonItem42
        '
        Me.BarButtonItem42.Caption = "Save Unverified Emails"
        Me.BarButtonItem42.Id = 120
        Me.BarButtonItem42.Name = "BarButtonItem42"
        '
        'BarButtonItem43
        '
        Me.BarButtonItem43.Caption = "Save Valid Emails"
        Me.BarButtonItem43.Id = 125
        Me.BarButtonItem43.Name = "BarButtonItem43"
        '
        'BarButtonItem44
        '
        Me.BarButtonItem44.Caption = "Save Invalid Emails"
        Me.BarButtonItem44.Id = 126
        Me.BarButtonItem44.Name = "BarButtonItem44"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemTextEdit4
        '
        Me.RepositoryItemTextEdit4.AutoHeight = False
        Me.RepositoryItemTextEdit4.Name = "RepositoryItemTextEdit4"
        '
        'RepositoryItemTextEdit5
        '
        Me.RepositoryItemTextEdit5.AutoHeight = False
        Me.RepositoryItemTextEdit5.Name = "RepositoryItemTextEdit5"
        '
        'RepositoryItemTextEdit6
        '
        Me.RepositoryItemTextEdit6.AutoHeight = False
        Me.RepositoryItemTextEdit6.Name = "RepositoryItemTextEdit6"
        '
        'RepositoryItemTextEdit7
        '
        Me.RepositoryItemTextEdit7.AutoHeight = False
        Me.RepositoryItemTextEdit7.Name = "RepositoryItemTextEdit7"
        '
        'Timer2
        '
        Me.Timer2.Interval = 500
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.lvProgress)
        Me.PanelLeft.Controls.Add(Me.Panel3)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(0, 114)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(526, 287)
        Me.PanelLeft.TabIndex = 152
        '
        'lvProgress
        '
        Me.lvProgress.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Thread, Me.Status, Me.MailServer, Me.EmailAddress, Me.Valid})
        Me.lvProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvProgress.GridLines = True
        Me.lvProgress.Location = New System.Drawing.Point(0, 22)
        Me.lvProgress.Name = "lvProgress"
        Me.lvProgress.Size = New System.Drawing.Size(526, 265)
        Me.lvProgress.TabIndex = 153
        Me.lvProgress.UseCompatibleStateImageBehavior = False
        Me.lvProgress.View = System.Windows.Forms.View.Details
        '
        'Thread
        '
        Me.Thread.Text = "Thread"
        Me.Thread.Width = 125
        '
        'Status
        '
        Me.Status.Text = "Status"
        Me.Status.Width = 104
        '
        'MailServer
        '
        Me.MailServer.Text = "Mail Server"
        Me.MailServer.Width = 128
        '
        'EmailAddress
        '
        Me.EmailAddress.Text = "Email Address"
        Me.EmailAddress.Width = 100
        '
        'Valid
        '
        Me.Valid.Text = "Valid"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BackgroundImage = My.Resources.Resources.silver_back
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(526, 22)
        Me.Panel3.TabIndex = 152
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Email Collection Progress"
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "")
        Me.ImageList3.Images.SetKeyName(1, "")
        Me.ImageList3.Images.SetKeyName(2, "")
        Me.ImageList3.Images.SetKeyName(3, "")
        Me.ImageList3.Images.SetKeyName(4, "")
        Me.ImageList3.Images.SetKeyName(5, "application.png")
        Me.ImageList3.Images.SetKeyName(6, "check.png")
        Me.ImageList3.Images.SetKeyName(7, "plug.png")
        Me.ImageList3.Images.SetKeyName(8, "information.png")
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(526, 114)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 287)
        Me.Splitter1.TabIndex = 153
        Me.Splitter1.TabStop = False
        '
        'RightPanel
        '
        Me.RightPanel.AutoSize = True
        Me.RightPanel.Controls.Add(Me.lvEmails)
        Me.RightPanel.Controls.Add(Me.Panel2)
        Me.RightPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RightPanel.Location = New System.Drawing.Point(529, 114)
        Me.RightPanel.Name = "RightPanel"
        Me.RightPanel.Size = New System.Drawing.Size(323, 287)
        Me.RightPanel.TabIndex = 154
        '
        'lvEmails
        '
        Me.lvEmails.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.Email})
        Me.lvEmails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvEmails.Location = New System.Drawing.Point(0, 22)
        Me.lvEmails.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.lvEmails.LookAndFeel.UseDefaultLookAndFeel = False
        Me.lvEmails.Name = "lvEmails"
        Me.lvEmails.Size = New System.Drawing.Size(323, 265)
        Me.lvEmails.TabIndex = 154
        Me.lvEmails.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.Percent50
        '
        'Email
        '
        Me.Email.Caption = "Email Address"
        Me.Email.FieldName = "EmailAddress"
        Me.Email.Name = "Email"
        Me.Email.OptionsColumn.AllowEdit = False
        Me.Email.OptionsColumn.AllowMove = False
        Me.Email.OptionsColumn.AllowSort = False
        Me.Email.UnboundType = DevExpress.XtraTreeList.Data.UnboundColumnType.String
        Me.Email.VisibleIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = My.Resources.Resources.silver_back
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(323, 22)
        Me.Panel2.TabIndex = 153
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(4, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Collected Emails"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(852, 426)
        Me.Controls.Add(Me.RightPanel)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Power Email Collector 3.3"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Slider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLeft.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.RightPanel.ResumeLayout(False)
        CType(Me.lvEmails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
