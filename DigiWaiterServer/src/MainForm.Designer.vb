Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuHomepage As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents tabControl As System.Windows.Forms.TabControl
    Friend WithEvents tabOrder As System.Windows.Forms.TabPage
    Friend WithEvents chkShowClosed As System.Windows.Forms.CheckBox
    Friend WithEvents lblFV As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents picCompany As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnUpdateOrder As System.Windows.Forms.Button
    Friend WithEvents lstConnected As System.Windows.Forms.ListBox
    Friend WithEvents Prog As System.Windows.Forms.ProgressBar
    Friend WithEvents tabPrint As System.Windows.Forms.TabPage
    Friend WithEvents splitPrintTab As System.Windows.Forms.SplitContainer
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnOpenCashDraw As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkPrint2Printer As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents txtCustInfo As System.Windows.Forms.TextBox
    Friend WithEvents tabPick As System.Windows.Forms.TabPage
    Friend WithEvents lstCategorie As System.Windows.Forms.ListBox
    Friend WithEvents NPCategory As PureComponents.NicePanel.NicePanel
    Friend WithEvents dgPick As System.Windows.Forms.DataGrid
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents btnSaveMemo As System.Windows.Forms.Button
    Friend WithEvents dgMemo As System.Windows.Forms.DataGrid
    Friend WithEvents btnSaveEmployee As System.Windows.Forms.Button
    Friend WithEvents btnSaveTax As System.Windows.Forms.Button
    Friend WithEvents btnSaveCategory As System.Windows.Forms.Button
    Friend WithEvents lblMedewerkers As System.Windows.Forms.Label
    Friend WithEvents lblAantal As System.Windows.Forms.Label
    Friend WithEvents lblCategorie As System.Windows.Forms.Label
    Friend WithEvents lblMenu As System.Windows.Forms.Label
    Friend WithEvents btnSaveProd As System.Windows.Forms.Button
    Friend WithEvents dgEmployee As System.Windows.Forms.DataGrid
    Friend WithEvents dgVAT As System.Windows.Forms.DataGrid
    Friend WithEvents dgCategories As System.Windows.Forms.DataGrid
    Friend WithEvents dgProducts As System.Windows.Forms.DataGrid
    Friend WithEvents tabChat As System.Windows.Forms.TabPage
    Friend WithEvents NPChat As PureComponents.NicePanel.NicePanel
    Friend WithEvents lstStatus As System.Windows.Forms.ListBox
    Friend WithEvents txtBroadcast As System.Windows.Forms.TextBox
    Friend WithEvents btnBroadcast As System.Windows.Forms.Button
    Friend WithEvents splitOrder As System.Windows.Forms.SplitContainer
    Friend WithEvents splitTopOrder As System.Windows.Forms.SplitContainer
    Friend WithEvents splitPick As System.Windows.Forms.SplitContainer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents splitPickSub As System.Windows.Forms.SplitContainer
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents DigiwaiterDataSet As DigiWaiterServer.digiwaiterDataSet
    Friend WithEvents VatpctBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents VatpctTableAdapter As DigiWaiterServer.digiwaiterDataSetTableAdapters.vatpctTableAdapter
    Friend WithEvents dgOrder As System.Windows.Forms.DataGrid
    Friend WithEvents mnuDisclaimer As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents picPartner As System.Windows.Forms.PictureBox
    Friend WithEvents lblVal1 As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents imgList16 As System.Windows.Forms.ImageList
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblNumTable As System.Windows.Forms.Label
    Friend WithEvents NumTable As System.Windows.Forms.NumericUpDown
    Friend WithEvents NPMain As PureComponents.NicePanel.NicePanel
    Friend WithEvents NPPrint As PureComponents.NicePanel.NicePanel
    Friend WithEvents btnPrintSpecial As System.Windows.Forms.Button
    Friend WithEvents btnImportExcelRows As System.Windows.Forms.Button
    Friend WithEvents btnRefreshSettings As System.Windows.Forms.Button
    Friend WithEvents splitOrderGrid As System.Windows.Forms.SplitContainer
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblDonate As System.Windows.Forms.Label
    Friend WithEvents btnDonate As System.Windows.Forms.Button
    Friend WithEvents mnuBugReport As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuXtra = New System.Windows.Forms.MenuItem
        Me.mnuOpties = New System.Windows.Forms.MenuItem
        Me.mnuDBMan = New System.Windows.Forms.MenuItem
        Me.mnuStartPrintMon = New System.Windows.Forms.MenuItem
        Me.mnuReports = New System.Windows.Forms.MenuItem
        Me.mnuStats = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHomepage = New System.Windows.Forms.MenuItem
        Me.mnuBugReport = New System.Windows.Forms.MenuItem
        Me.mnuWebUpdate = New System.Windows.Forms.MenuItem
        Me.mnuFV = New System.Windows.Forms.MenuItem
        Me.mnuDisclaimer = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.statusBar = New System.Windows.Forms.StatusBar
        Me.panelMain = New System.Windows.Forms.StatusBarPanel
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.OleDbConnection1 = New System.Data.OleDb.OleDbConnection
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter
        Me.imgList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgList32 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrEierwekker = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPrinter = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.DigiwaiterDataSet = New DigiWaiterServer.digiwaiterDataSet
        Me.VatpctBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.VatpctTableAdapter = New DigiWaiterServer.digiwaiterDataSetTableAdapters.vatpctTableAdapter
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tabControl = New System.Windows.Forms.TabControl
        Me.tabOrder = New System.Windows.Forms.TabPage
        Me.splitOrder = New System.Windows.Forms.SplitContainer
        Me.splitTopOrder = New System.Windows.Forms.SplitContainer
        Me.picCompany = New System.Windows.Forms.PictureBox
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.lblFV = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblVal1 = New System.Windows.Forms.Label
        Me.picPartner = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Prog = New System.Windows.Forms.ProgressBar
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar
        Me.chkShowClosed = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstConnected = New System.Windows.Forms.ListBox
        Me.lblIP = New System.Windows.Forms.Label
        Me.btnUpdateOrder = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.splitOrderGrid = New System.Windows.Forms.SplitContainer
        Me.NPMain = New PureComponents.NicePanel.NicePanel
        Me.dgOrder = New System.Windows.Forms.DataGrid
        Me.lblDonate = New System.Windows.Forms.Label
        Me.btnDonate = New System.Windows.Forms.Button
        Me.tabPrint = New System.Windows.Forms.TabPage
        Me.splitPrintTab = New System.Windows.Forms.SplitContainer
        Me.NPPrint = New PureComponents.NicePanel.NicePanel
        Me.lblNumTable = New System.Windows.Forms.Label
        Me.NumTable = New System.Windows.Forms.NumericUpDown
        Me.chkInvoice = New System.Windows.Forms.CheckBox
        Me.txtCustInfo = New System.Windows.Forms.TextBox
        Me.chkPrint2Printer = New System.Windows.Forms.CheckBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnPrintSpecial = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOpenCashDraw = New System.Windows.Forms.Button
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.tabPick = New System.Windows.Forms.TabPage
        Me.splitPick = New System.Windows.Forms.SplitContainer
        Me.NPCategory = New PureComponents.NicePanel.NicePanel
        Me.lstCategorie = New System.Windows.Forms.ListBox
        Me.splitPickSub = New System.Windows.Forms.SplitContainer
        Me.dgPick = New System.Windows.Forms.DataGrid
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.tabSettings = New System.Windows.Forms.TabPage
        Me.lblMenu = New System.Windows.Forms.Label
        Me.btnSaveProd = New System.Windows.Forms.Button
        Me.btnImportExcelRows = New System.Windows.Forms.Button
        Me.btnRefreshSettings = New System.Windows.Forms.Button
        Me.dgProducts = New System.Windows.Forms.DataGrid
        Me.lblCategorie = New System.Windows.Forms.Label
        Me.btnSaveCategory = New System.Windows.Forms.Button
        Me.dgCategories = New System.Windows.Forms.DataGrid
        Me.lblAantal = New System.Windows.Forms.Label
        Me.btnSaveTax = New System.Windows.Forms.Button
        Me.dgVAT = New System.Windows.Forms.DataGrid
        Me.lblMedewerkers = New System.Windows.Forms.Label
        Me.btnSaveEmployee = New System.Windows.Forms.Button
        Me.dgEmployee = New System.Windows.Forms.DataGrid
        Me.lblMemo = New System.Windows.Forms.Label
        Me.btnSaveMemo = New System.Windows.Forms.Button
        Me.dgMemo = New System.Windows.Forms.DataGrid
        Me.tabChat = New System.Windows.Forms.TabPage
        Me.NPChat = New PureComponents.NicePanel.NicePanel
        Me.lstStatus = New System.Windows.Forms.ListBox
        Me.txtBroadcast = New System.Windows.Forms.TextBox
        Me.btnBroadcast = New System.Windows.Forms.Button
        CType(Me.panelMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DigiwaiterDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VatpctBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.tabControl.SuspendLayout()
        Me.tabOrder.SuspendLayout()
        Me.splitOrder.Panel1.SuspendLayout()
        Me.splitOrder.Panel2.SuspendLayout()
        Me.splitOrder.SuspendLayout()
        Me.splitTopOrder.Panel1.SuspendLayout()
        Me.splitTopOrder.Panel2.SuspendLayout()
        Me.splitTopOrder.SuspendLayout()
        Me.splitOrderGrid.Panel1.SuspendLayout()
        Me.splitOrderGrid.Panel2.SuspendLayout()
        Me.splitOrderGrid.SuspendLayout()
        Me.NPMain.SuspendLayout()
        Me.tabPrint.SuspendLayout()
        Me.splitPrintTab.Panel1.SuspendLayout()
        Me.splitPrintTab.Panel2.SuspendLayout()
        Me.splitPrintTab.SuspendLayout()
        Me.NPPrint.SuspendLayout()
        Me.tabPick.SuspendLayout()
        Me.splitPick.Panel1.SuspendLayout()
        Me.splitPick.Panel2.SuspendLayout()
        Me.splitPick.SuspendLayout()
        Me.NPCategory.SuspendLayout()
        Me.splitPickSub.Panel1.SuspendLayout()
        Me.splitPickSub.Panel2.SuspendLayout()
        Me.splitPickSub.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.tabChat.SuspendLayout()
        Me.NPChat.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuXtra, Me.mnuReports, Me.MenuItem1})
        Me.mnuXtra.Index = 0
        Me.mnuXtra.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpties, Me.mnuDBMan, Me.mnuStartPrintMon})
        Me.mnuXtra.Text = "E&xtra"
        Me.mnuOpties.Index = 0
        Me.mnuOpties.Text = "&Options..."
        Me.mnuDBMan.Index = 1
        Me.mnuDBMan.Text = "&Database maintenance..."
        Me.mnuStartPrintMon.Index = 2
        Me.mnuStartPrintMon.Text = "&Print monitor"
        Me.mnuReports.Index = 1
        Me.mnuReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuStats})
        Me.mnuReports.Text = "&Reports"
        Me.mnuStats.Index = 0
        Me.mnuStats.Text = "&Statistics..."
        Me.MenuItem1.Index = 2
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.mnuHomepage, Me.mnuBugReport, Me.mnuWebUpdate, Me.mnuFV, Me.mnuDisclaimer, Me.mnuAbout})
        Me.MenuItem1.Text = "&Help"
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "&Help"
        Me.mnuHomepage.Index = 1
        Me.mnuHomepage.Text = "Home&page"
        Me.mnuBugReport.Index = 2
        Me.mnuBugReport.Text = "Report a &bug"
        Me.mnuWebUpdate.Index = 3
        Me.mnuWebUpdate.Text = "&Web update"
        Me.mnuFV.Index = 4
        Me.mnuFV.Text = "&Full version..."
        Me.mnuDisclaimer.Index = 5
        Me.mnuDisclaimer.Text = "&Disclaimer"
        Me.mnuAbout.Index = 6
        Me.mnuAbout.Text = "&About"
        '
        'statusBar
        '
        Me.statusBar.Name = "statusBar"
        Me.statusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.panelMain})
        Me.statusBar.ShowPanels = True
        Me.statusBar.Size = New System.Drawing.Size(1016, 20)
        Me.panelMain.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.panelMain.Name = "panelMain"
        '
        'StatusBar1
        '
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(1016, 20)
        '
        'OleDbConnection1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT * FROM orders"
        Me.OleDbSelectCommand1.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand1.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand1.Connection = Me.OleDbConnection1
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        Me.OleDbDataAdapter1.UpdateCommand = Me.OleDbUpdateCommand1
        Me.OleDbDataAdapter1.DeleteCommand = Me.OleDbDeleteCommand1
        '
        'imgList16
        '
        Me.imgList16.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgList16.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgList16.ImageStream = CType(resources.GetObject("imgList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList16.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList32.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgList32.ImageSize = New System.Drawing.Size(32, 32)
        Me.imgList32.TransparentColor = System.Drawing.Color.Transparent
        '
        'Timers
        '
        Me.tmrEierwekker.Interval = 100
        Me.tmrPrinter.Interval = 20000
        '
        'DigiwaiterDataSet
        '
        Me.DigiwaiterDataSet.DataSetName = "digiwaiterDataSet"
        Me.VatpctBindingSource.DataMember = "vatpct"
        Me.VatpctBindingSource.DataSource = Me.DigiwaiterDataSet
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.tabControl)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'tabControl
        '
        Me.tabControl.Controls.Add(Me.tabOrder)
        Me.tabControl.Controls.Add(Me.tabPrint)
        Me.tabControl.Controls.Add(Me.tabPick)
        Me.tabControl.Controls.Add(Me.tabSettings)
        Me.tabControl.Controls.Add(Me.tabChat)
        Me.tabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl.Name = "tabControl"
        Me.tabControl.SelectedIndex = 0
        Me.tabControl.Size = New System.Drawing.Size(1016, 640)
        '
        'tabOrder
        '
        Me.tabOrder.Controls.Add(Me.splitOrder)
        Me.tabOrder.Name = "tabOrder"
        Me.tabOrder.Text = "Orders"
        Me.splitOrder.Name = "splitOrder"
        Me.splitOrder.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitOrder.Panel1.Controls.Add(Me.splitTopOrder)
        Me.splitOrder.Panel2.Controls.Add(Me.splitOrderGrid)
        Me.splitOrder.Size = New System.Drawing.Size(1008, 614)
        Me.splitOrder.SplitterDistance = 200
        Me.splitOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitOrder.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitTopOrder.Name = "splitTopOrder"
        Me.splitTopOrder.Panel1.Controls.Add(Me.picCompany)
        Me.splitTopOrder.Panel1.Controls.Add(Me.lblCompanyName)
        Me.splitTopOrder.Panel1.Controls.Add(Me.lblFV)
        Me.splitTopOrder.Panel1.Controls.Add(Me.lblReg)
        Me.splitTopOrder.Panel1.Controls.Add(Me.lblVal1)
        Me.splitTopOrder.Panel1.Controls.Add(Me.picPartner)
        Me.splitTopOrder.Panel1.Controls.Add(Me.PictureBox1)
        Me.splitTopOrder.Panel1.Controls.Add(Me.Prog)
        Me.splitTopOrder.Panel2.Controls.Add(Me.MonthCalendar1)
        Me.splitTopOrder.Panel2.Controls.Add(Me.chkShowClosed)
        Me.splitTopOrder.Panel2.Controls.Add(Me.Label1)
        Me.splitTopOrder.Panel2.Controls.Add(Me.lstConnected)
        Me.splitTopOrder.Panel2.Controls.Add(Me.lblIP)
        Me.splitTopOrder.Panel2.Controls.Add(Me.btnUpdateOrder)
        Me.splitTopOrder.Panel2.Controls.Add(Me.btnDelete)
        Me.splitTopOrder.Size = New System.Drawing.Size(1008, 200)
        Me.splitTopOrder.SplitterDistance = 470
        Me.splitTopOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitTopOrder.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.picCompany.Location = New System.Drawing.Point(8, 8)
        Me.picCompany.Name = "picCompany"
        Me.picCompany.Size = New System.Drawing.Size(160, 120)
        Me.picCompany.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCompany.TabStop = False
        Me.lblCompanyName.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblCompanyName.Location = New System.Drawing.Point(176, 8)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(288, 30)
        Me.lblFV.ForeColor = System.Drawing.Color.Firebrick
        Me.lblFV.Location = New System.Drawing.Point(176, 42)
        Me.lblFV.Name = "lblFV"
        Me.lblFV.Size = New System.Drawing.Size(288, 20)
        Me.lblReg.Location = New System.Drawing.Point(176, 66)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(90, 20)
        Me.lblReg.Text = "Registered to:"
        Me.lblReg.Visible = False
        Me.lblVal1.Location = New System.Drawing.Point(270, 66)
        Me.lblVal1.Name = "lblVal1"
        Me.lblVal1.Size = New System.Drawing.Size(194, 20)
        Me.lblVal1.Visible = False
        Me.picPartner.Location = New System.Drawing.Point(176, 92)
        Me.picPartner.Name = "picPartner"
        Me.picPartner.Size = New System.Drawing.Size(120, 90)
        Me.picPartner.TabStop = False
        Me.PictureBox1.Location = New System.Drawing.Point(304, 92)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(160, 90)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabStop = False
        Me.Prog.Location = New System.Drawing.Point(8, 136)
        Me.Prog.Name = "Prog"
        Me.Prog.Size = New System.Drawing.Size(160, 14)
        Me.MonthCalendar1.Location = New System.Drawing.Point(4, 4)
        Me.MonthCalendar1.MaxSelectionCount = 31
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.chkShowClosed.Location = New System.Drawing.Point(250, 150)
        Me.chkShowClosed.Name = "chkShowClosed"
        Me.chkShowClosed.Size = New System.Drawing.Size(180, 20)
        Me.chkShowClosed.Text = "Show closed orders"
        Me.Label1.Location = New System.Drawing.Point(250, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 18)
        Me.Label1.Text = "Connected waiters"
        Me.lstConnected.Location = New System.Drawing.Point(250, 24)
        Me.lstConnected.Name = "lstConnected"
        Me.lstConnected.Size = New System.Drawing.Size(180, 95)
        Me.lblIP.Location = New System.Drawing.Point(250, 124)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(280, 20)
        Me.btnUpdateOrder.Location = New System.Drawing.Point(440, 24)
        Me.btnUpdateOrder.Name = "btnUpdateOrder"
        Me.btnUpdateOrder.Size = New System.Drawing.Size(90, 26)
        Me.btnUpdateOrder.Text = "&Update"
        Me.btnDelete.Location = New System.Drawing.Point(440, 56)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 26)
        Me.btnDelete.Text = "&Delete line"
        Me.splitOrderGrid.Name = "splitOrderGrid"
        Me.splitOrderGrid.Panel1.Controls.Add(Me.NPMain)
        Me.splitOrderGrid.Panel2.Controls.Add(Me.btnDonate)
        Me.splitOrderGrid.Panel2.Controls.Add(Me.lblDonate)
        Me.splitOrderGrid.Size = New System.Drawing.Size(1008, 410)
        Me.splitOrderGrid.SplitterDistance = 880
        Me.splitOrderGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NPMain.Controls.Add(Me.dgOrder)
        Me.NPMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NPMain.Name = "NPMain"
        Me.NPMain.Size = New System.Drawing.Size(880, 410)
        Me.dgOrder.DataMember = ""
        Me.dgOrder.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgOrder.Name = "dgOrder"
        Me.dgOrder.Size = New System.Drawing.Size(880, 300)
        Me.lblDonate.Location = New System.Drawing.Point(4, 8)
        Me.lblDonate.Name = "lblDonate"
        Me.lblDonate.Size = New System.Drawing.Size(110, 48)
        Me.lblDonate.Text = "DigiWaiter is free. Support it with a donation."
        Me.btnDonate.Location = New System.Drawing.Point(4, 60)
        Me.btnDonate.Name = "btnDonate"
        Me.btnDonate.Size = New System.Drawing.Size(110, 26)
        Me.btnDonate.Text = "D&onate"
        '
        'tabPrint
        '
        Me.tabPrint.Controls.Add(Me.splitPrintTab)
        Me.tabPrint.Name = "tabPrint"
        Me.tabPrint.Text = "Print"
        Me.splitPrintTab.Name = "splitPrintTab"
        Me.splitPrintTab.Panel1.Controls.Add(Me.NPPrint)
        Me.splitPrintTab.Panel2.Controls.Add(Me.CrystalReportViewer1)
        Me.splitPrintTab.Size = New System.Drawing.Size(1008, 614)
        Me.splitPrintTab.SplitterDistance = 290
        Me.splitPrintTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitPrintTab.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.NPPrint.Controls.Add(Me.lblNumTable)
        Me.NPPrint.Controls.Add(Me.NumTable)
        Me.NPPrint.Controls.Add(Me.chkInvoice)
        Me.NPPrint.Controls.Add(Me.txtCustInfo)
        Me.NPPrint.Controls.Add(Me.chkPrint2Printer)
        Me.NPPrint.Controls.Add(Me.btnPrint)
        Me.NPPrint.Controls.Add(Me.btnPrintSpecial)
        Me.NPPrint.Controls.Add(Me.btnClose)
        Me.NPPrint.Controls.Add(Me.btnOpenCashDraw)
        Me.NPPrint.Location = New System.Drawing.Point(0, 0)
        Me.NPPrint.Name = "NPPrint"
        Me.NPPrint.Size = New System.Drawing.Size(290, 420)
        Me.lblNumTable.Location = New System.Drawing.Point(8, 40)
        Me.lblNumTable.Name = "lblNumTable"
        Me.lblNumTable.Size = New System.Drawing.Size(80, 20)
        Me.lblNumTable.Text = "Table"
        Me.NumTable.Location = New System.Drawing.Point(96, 38)
        Me.NumTable.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumTable.Name = "NumTable"
        Me.NumTable.Size = New System.Drawing.Size(80, 20)
        Me.chkInvoice.Location = New System.Drawing.Point(8, 70)
        Me.chkInvoice.Name = "chkInvoice"
        Me.chkInvoice.Size = New System.Drawing.Size(270, 20)
        Me.chkInvoice.Text = "Customer information on the invoice"
        Me.txtCustInfo.Enabled = False
        Me.txtCustInfo.Location = New System.Drawing.Point(8, 94)
        Me.txtCustInfo.Multiline = True
        Me.txtCustInfo.Name = "txtCustInfo"
        Me.txtCustInfo.Size = New System.Drawing.Size(270, 80)
        Me.chkPrint2Printer.Location = New System.Drawing.Point(8, 182)
        Me.chkPrint2Printer.Name = "chkPrint2Printer"
        Me.chkPrint2Printer.Size = New System.Drawing.Size(270, 20)
        Me.chkPrint2Printer.Text = "Print straight to the printer"
        Me.btnPrint.Location = New System.Drawing.Point(8, 210)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(130, 28)
        Me.btnPrint.Text = "&Print bill"
        Me.btnPrintSpecial.Location = New System.Drawing.Point(146, 210)
        Me.btnPrintSpecial.Name = "btnPrintSpecial"
        Me.btnPrintSpecial.Size = New System.Drawing.Size(130, 28)
        Me.btnPrintSpecial.Text = "Print &special..."
        Me.btnClose.Location = New System.Drawing.Point(8, 246)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(130, 28)
        Me.btnClose.Text = "&Close table..."
        Me.btnOpenCashDraw.Location = New System.Drawing.Point(146, 246)
        Me.btnOpenCashDraw.Name = "btnOpenCashDraw"
        Me.btnOpenCashDraw.Size = New System.Drawing.Size(130, 28)
        Me.btnOpenCashDraw.Text = "Open cash &drawer"
        Me.CrystalReportViewer1.ActiveViewIndex = -1
        Me.CrystalReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        '
        'tabPick
        '
        Me.tabPick.Controls.Add(Me.splitPick)
        Me.tabPick.Name = "tabPick"
        Me.tabPick.Text = "Pick list"
        Me.splitPick.Name = "splitPick"
        Me.splitPick.Panel1.Controls.Add(Me.NPCategory)
        Me.splitPick.Panel2.Controls.Add(Me.splitPickSub)
        Me.splitPick.Size = New System.Drawing.Size(1008, 614)
        Me.splitPick.SplitterDistance = 220
        Me.splitPick.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitPick.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.NPCategory.Controls.Add(Me.lstCategorie)
        Me.NPCategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NPCategory.Name = "NPCategory"
        Me.NPCategory.Size = New System.Drawing.Size(220, 614)
        Me.lstCategorie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCategorie.Name = "lstCategorie"
        Me.splitPickSub.Name = "splitPickSub"
        Me.splitPickSub.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitPickSub.Panel1.Controls.Add(Me.dgPick)
        Me.splitPickSub.Panel2.Controls.Add(Me.btnRefresh)
        Me.splitPickSub.Size = New System.Drawing.Size(784, 614)
        Me.splitPickSub.SplitterDistance = 560
        Me.splitPickSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgPick.DataMember = ""
        Me.dgPick.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgPick.Location = New System.Drawing.Point(4, 4)
        Me.dgPick.Name = "dgPick"
        Me.dgPick.Size = New System.Drawing.Size(770, 500)
        Me.btnRefresh.Location = New System.Drawing.Point(4, 6)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(130, 28)
        Me.btnRefresh.Text = "&Save and refresh"
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.lblMenu)
        Me.tabSettings.Controls.Add(Me.btnSaveProd)
        Me.tabSettings.Controls.Add(Me.btnImportExcelRows)
        Me.tabSettings.Controls.Add(Me.btnRefreshSettings)
        Me.tabSettings.Controls.Add(Me.dgProducts)
        Me.tabSettings.Controls.Add(Me.lblCategorie)
        Me.tabSettings.Controls.Add(Me.btnSaveCategory)
        Me.tabSettings.Controls.Add(Me.dgCategories)
        Me.tabSettings.Controls.Add(Me.lblAantal)
        Me.tabSettings.Controls.Add(Me.btnSaveTax)
        Me.tabSettings.Controls.Add(Me.dgVAT)
        Me.tabSettings.Controls.Add(Me.lblMedewerkers)
        Me.tabSettings.Controls.Add(Me.btnSaveEmployee)
        Me.tabSettings.Controls.Add(Me.dgEmployee)
        Me.tabSettings.Controls.Add(Me.lblMemo)
        Me.tabSettings.Controls.Add(Me.btnSaveMemo)
        Me.tabSettings.Controls.Add(Me.dgMemo)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Text = "Settings"
        Me.lblMenu.AutoSize = True
        Me.lblMenu.Name = "lblMenu"
        Me.lblMenu.Text = "Products"
        Me.btnSaveProd.Name = "btnSaveProd"
        Me.btnSaveProd.Size = New System.Drawing.Size(70, 22)
        Me.btnSaveProd.Text = "Save"
        Me.btnImportExcelRows.Location = New System.Drawing.Point(200, 4)
        Me.btnImportExcelRows.Name = "btnImportExcelRows"
        Me.btnImportExcelRows.Size = New System.Drawing.Size(130, 22)
        Me.btnImportExcelRows.Text = "&Import from Excel..."
        Me.btnRefreshSettings.Location = New System.Drawing.Point(336, 4)
        Me.btnRefreshSettings.Name = "btnRefreshSettings"
        Me.btnRefreshSettings.Size = New System.Drawing.Size(80, 22)
        Me.btnRefreshSettings.Text = "&Refresh"
        Me.dgProducts.DataMember = ""
        Me.dgProducts.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgProducts.Name = "dgProducts"
        Me.lblCategorie.AutoSize = True
        Me.lblCategorie.Name = "lblCategorie"
        Me.lblCategorie.Text = "Categories"
        Me.btnSaveCategory.Name = "btnSaveCategory"
        Me.btnSaveCategory.Size = New System.Drawing.Size(70, 22)
        Me.btnSaveCategory.Text = "Save"
        Me.dgCategories.DataMember = ""
        Me.dgCategories.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgCategories.Name = "dgCategories"
        Me.lblAantal.AutoSize = True
        Me.lblAantal.Name = "lblAantal"
        Me.lblAantal.Text = "VAT rates"
        Me.btnSaveTax.Name = "btnSaveTax"
        Me.btnSaveTax.Size = New System.Drawing.Size(70, 22)
        Me.btnSaveTax.Text = "Save"
        Me.dgVAT.DataMember = ""
        Me.dgVAT.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgVAT.Name = "dgVAT"
        Me.lblMedewerkers.AutoSize = True
        Me.lblMedewerkers.Name = "lblMedewerkers"
        Me.lblMedewerkers.Text = "Employees"
        Me.btnSaveEmployee.Name = "btnSaveEmployee"
        Me.btnSaveEmployee.Size = New System.Drawing.Size(70, 22)
        Me.btnSaveEmployee.Text = "Save"
        Me.dgEmployee.DataMember = ""
        Me.dgEmployee.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgEmployee.Name = "dgEmployee"
        Me.lblMemo.AutoSize = True
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Text = "Memos"
        Me.btnSaveMemo.Name = "btnSaveMemo"
        Me.btnSaveMemo.Size = New System.Drawing.Size(70, 22)
        Me.btnSaveMemo.Text = "Save"
        Me.dgMemo.DataMember = ""
        Me.dgMemo.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgMemo.Name = "dgMemo"
        '
        'tabChat
        '
        Me.tabChat.Controls.Add(Me.NPChat)
        Me.tabChat.Name = "tabChat"
        Me.tabChat.Text = "Chat"
        Me.NPChat.Controls.Add(Me.txtBroadcast)
        Me.NPChat.Controls.Add(Me.btnBroadcast)
        Me.NPChat.Controls.Add(Me.lstStatus)
        Me.NPChat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NPChat.HeaderText = "Messages"
        Me.NPChat.Name = "NPChat"
        Me.NPChat.OriginalFooterVisible = False
        Me.NPChat.Size = New System.Drawing.Size(1008, 614)
        Me.lstStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.lstStatus.Name = "lstStatus"
        Me.lstStatus.Size = New System.Drawing.Size(1008, 500)
        Me.txtBroadcast.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBroadcast.Location = New System.Drawing.Point(8, 586)
        Me.txtBroadcast.Name = "txtBroadcast"
        Me.txtBroadcast.Size = New System.Drawing.Size(880, 20)
        Me.btnBroadcast.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBroadcast.Location = New System.Drawing.Point(896, 582)
        Me.btnBroadcast.Name = "btnBroadcast"
        Me.btnBroadcast.Size = New System.Drawing.Size(104, 26)
        Me.btnBroadcast.Text = "&Send to all"
        AddHandler Me.btnPrintSpecial.Click, AddressOf Me.btnPrintSpecial_Click
        '
        'MainForm
        '
        Me.ClientSize = New System.Drawing.Size(1016, 700)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.statusBar)
        Me.KeyPreview = True
        Me.Menu = Me.MainMenu1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DigiWaiter Server"
        CType(Me.panelMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DigiwaiterDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VatpctBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NPChat.ResumeLayout(False)
        Me.tabChat.ResumeLayout(False)
        Me.tabSettings.ResumeLayout(False)
        Me.splitPickSub.ResumeLayout(False)
        Me.splitPickSub.Panel2.ResumeLayout(False)
        Me.splitPickSub.Panel1.ResumeLayout(False)
        Me.NPCategory.ResumeLayout(False)
        Me.splitPick.ResumeLayout(False)
        Me.splitPick.Panel2.ResumeLayout(False)
        Me.splitPick.Panel1.ResumeLayout(False)
        Me.tabPick.ResumeLayout(False)
        Me.NPPrint.ResumeLayout(False)
        Me.splitPrintTab.ResumeLayout(False)
        Me.splitPrintTab.Panel2.ResumeLayout(False)
        Me.splitPrintTab.Panel1.ResumeLayout(False)
        Me.tabPrint.ResumeLayout(False)
        Me.NPMain.ResumeLayout(False)
        Me.splitOrderGrid.ResumeLayout(False)
        Me.splitOrderGrid.Panel2.ResumeLayout(False)
        Me.splitOrderGrid.Panel1.ResumeLayout(False)
        Me.splitTopOrder.ResumeLayout(False)
        Me.splitTopOrder.Panel2.ResumeLayout(False)
        Me.splitTopOrder.Panel1.ResumeLayout(False)
        Me.splitOrder.ResumeLayout(False)
        Me.splitOrder.Panel2.ResumeLayout(False)
        Me.splitOrder.Panel1.ResumeLayout(False)
        Me.tabOrder.ResumeLayout(False)
        Me.tabControl.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
