<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SVToolMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MainBackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.RcData = New RCData
        Me.DTPEnd = New System.Windows.Forms.DateTimePicker
        Me.DTPStart = New System.Windows.Forms.DateTimePicker
        Me.PanelRun = New System.Windows.Forms.Panel
        Me.LabelOr = New System.Windows.Forms.Label
        Me.toLabel = New System.Windows.Forms.Label
        Me.runToolStrip = New System.Windows.Forms.ToolStrip
        Me.RunSplitButton = New System.Windows.Forms.ToolStripSplitButton
        Me.rangeSplitButton = New System.Windows.Forms.ToolStripSplitButton
        Me.btnRunJan = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunFeb = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunMar = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunApr = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunMay = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunJun = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunJul = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunAug = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunSep = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunOct = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunNov = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRunDec = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportsMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.treeImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.MainMenu = New System.Windows.Forms.MenuStrip
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMI = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMI = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowStatusBarToolStripMI = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowErrors = New System.Windows.Forms.ToolStripMenuItem
        Me.RunMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ActionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCreateClaim = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPrintBlankClaim = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAllFails = New System.Windows.Forms.ToolStripMenuItem
        Me.PatientDebuggerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.gotoSubmitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportDebugMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.Test2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VisitTalriVikWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ExportBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ToolTipInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.PanelDefault = New System.Windows.Forms.Panel
        Me.LabelVersion = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBoxTrustLogo = New System.Windows.Forms.PictureBox
        Me.PictureBoxBackground = New System.Windows.Forms.PictureBox
        Me.TabControlServices = New System.Windows.Forms.TabControl
        Me.TabPageNews = New System.Windows.Forms.TabPage
        Me.WebBrowserNews = New System.Windows.Forms.WebBrowser
        Me.TabPageExport = New System.Windows.Forms.TabPage
        Me.ExportDataGridView = New System.Windows.Forms.DataGridView
        Me.RemoveDataGridViewButtonColumn = New System.Windows.Forms.DataGridViewButtonColumn
        Me.SurnameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ForenameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ServiceDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DateDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CHINumberDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Amount1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Amount2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Amount3DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalAmountDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EncounterDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PanelExport = New System.Windows.Forms.Panel
        Me.btnSubmit = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnEndOfYearRep = New System.Windows.Forms.Button
        Me.PanelStatus = New System.Windows.Forms.Panel
        Me.LabelStatus = New System.Windows.Forms.Label
        Me.ProgressBarMain = New System.Windows.Forms.ProgressBar
        Me.DownloadBackgroundWorker = New System.ComponentModel.BackgroundWorker
        CType(Me.RcData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRun.SuspendLayout()
        Me.runToolStrip.SuspendLayout()
        Me.MainMenu.SuspendLayout()
        CType(Me.ExportBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExportBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        Me.PanelDefault.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxTrustLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlServices.SuspendLayout()
        Me.TabPageNews.SuspendLayout()
        Me.TabPageExport.SuspendLayout()
        CType(Me.ExportDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelExport.SuspendLayout()
        Me.PanelStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainBackgroundWorker
        '
        Me.MainBackgroundWorker.WorkerReportsProgress = True
        Me.MainBackgroundWorker.WorkerSupportsCancellation = True
        '
        'RcData
        '
        Me.RcData.DataSetName = "RCData"
        Me.RcData.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DTPEnd
        '
        Me.DTPEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPEnd.Location = New System.Drawing.Point(188, 3)
        Me.DTPEnd.Name = "DTPEnd"
        Me.DTPEnd.Size = New System.Drawing.Size(100, 20)
        Me.DTPEnd.TabIndex = 2
        '
        'DTPStart
        '
        Me.DTPStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPStart.Location = New System.Drawing.Point(60, 3)
        Me.DTPStart.Name = "DTPStart"
        Me.DTPStart.Size = New System.Drawing.Size(100, 20)
        Me.DTPStart.TabIndex = 0
        '
        'PanelRun
        '
        Me.PanelRun.Controls.Add(Me.LabelOr)
        Me.PanelRun.Controls.Add(Me.DTPEnd)
        Me.PanelRun.Controls.Add(Me.toLabel)
        Me.PanelRun.Controls.Add(Me.DTPStart)
        Me.PanelRun.Controls.Add(Me.runToolStrip)
        Me.PanelRun.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRun.Location = New System.Drawing.Point(0, 24)
        Me.PanelRun.Name = "PanelRun"
        Me.PanelRun.Size = New System.Drawing.Size(802, 27)
        Me.PanelRun.TabIndex = 1
        '
        'LabelOr
        '
        Me.LabelOr.AutoSize = True
        Me.LabelOr.Location = New System.Drawing.Point(296, 6)
        Me.LabelOr.Name = "LabelOr"
        Me.LabelOr.Size = New System.Drawing.Size(16, 13)
        Me.LabelOr.TabIndex = 3
        Me.LabelOr.Text = "or"
        '
        'toLabel
        '
        Me.toLabel.AutoSize = True
        Me.toLabel.Location = New System.Drawing.Point(166, 6)
        Me.toLabel.Name = "toLabel"
        Me.toLabel.Size = New System.Drawing.Size(16, 13)
        Me.toLabel.TabIndex = 1
        Me.toLabel.Text = "to"
        '
        'runToolStrip
        '
        Me.runToolStrip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.runToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.runToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunSplitButton, Me.rangeSplitButton})
        Me.runToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.runToolStrip.Name = "runToolStrip"
        Me.runToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.runToolStrip.Size = New System.Drawing.Size(802, 27)
        Me.runToolStrip.TabIndex = 4
        '
        'RunSplitButton
        '
        Me.RunSplitButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RunSplitButton.Name = "RunSplitButton"
        Me.RunSplitButton.Size = New System.Drawing.Size(43, 24)
        Me.RunSplitButton.Text = "Run"
        Me.RunSplitButton.ToolTipText = "Run the enabled services for the dates shown"
        '
        'rangeSplitButton
        '
        Me.rangeSplitButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.rangeSplitButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRunJan, Me.btnRunFeb, Me.btnRunMar, Me.btnRunApr, Me.btnRunMay, Me.btnRunJun, Me.btnRunJul, Me.btnRunAug, Me.btnRunSep, Me.btnRunOct, Me.btnRunNov, Me.btnRunDec})
        Me.rangeSplitButton.Margin = New System.Windows.Forms.Padding(318, 1, 0, 2)
        Me.rangeSplitButton.Name = "rangeSplitButton"
        Me.rangeSplitButton.Size = New System.Drawing.Size(180, 24)
        Me.rangeSplitButton.Text = "Run for previous financial year"
        '
        'btnRunJan
        '
        Me.btnRunJan.Name = "btnRunJan"
        Me.btnRunJan.Size = New System.Drawing.Size(200, 22)
        Me.btnRunJan.Text = "Run for January"
        '
        'btnRunFeb
        '
        Me.btnRunFeb.Name = "btnRunFeb"
        Me.btnRunFeb.Size = New System.Drawing.Size(200, 22)
        Me.btnRunFeb.Text = "Run for February"
        '
        'btnRunMar
        '
        Me.btnRunMar.Name = "btnRunMar"
        Me.btnRunMar.Size = New System.Drawing.Size(200, 22)
        Me.btnRunMar.Text = "Run for March"
        '
        'btnRunApr
        '
        Me.btnRunApr.Name = "btnRunApr"
        Me.btnRunApr.Size = New System.Drawing.Size(200, 22)
        Me.btnRunApr.Text = "Run for April"
        '
        'btnRunMay
        '
        Me.btnRunMay.Name = "btnRunMay"
        Me.btnRunMay.Size = New System.Drawing.Size(200, 22)
        Me.btnRunMay.Text = "Run for May"
        '
        'btnRunJun
        '
        Me.btnRunJun.Name = "btnRunJun"
        Me.btnRunJun.Size = New System.Drawing.Size(200, 22)
        Me.btnRunJun.Text = "Run for June"
        '
        'btnRunJul
        '
        Me.btnRunJul.Name = "btnRunJul"
        Me.btnRunJul.Size = New System.Drawing.Size(200, 22)
        Me.btnRunJul.Text = "Run for July"
        '
        'btnRunAug
        '
        Me.btnRunAug.Name = "btnRunAug"
        Me.btnRunAug.Size = New System.Drawing.Size(200, 22)
        Me.btnRunAug.Text = "Run for August"
        '
        'btnRunSep
        '
        Me.btnRunSep.Name = "btnRunSep"
        Me.btnRunSep.Size = New System.Drawing.Size(200, 22)
        Me.btnRunSep.Text = "Run for September"
        '
        'btnRunOct
        '
        Me.btnRunOct.Name = "btnRunOct"
        Me.btnRunOct.Size = New System.Drawing.Size(200, 22)
        Me.btnRunOct.Text = "Run for October"
        '
        'btnRunNov
        '
        Me.btnRunNov.Name = "btnRunNov"
        Me.btnRunNov.Size = New System.Drawing.Size(200, 22)
        Me.btnRunNov.Text = "Run for November"
        '
        'btnRunDec
        '
        Me.btnRunDec.Name = "btnRunDec"
        Me.btnRunDec.Size = New System.Drawing.Size(200, 22)
        Me.btnRunDec.Text = "Run for December"
        '
        'ReportsMenu
        '
        Me.ReportsMenu.Name = "ReportsMenu"
        Me.ReportsMenu.Size = New System.Drawing.Size(59, 20)
        Me.ReportsMenu.Text = "Reports"
        '
        'treeImageList
        '
        Me.treeImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.treeImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.treeImageList.TransparentColor = System.Drawing.Color.Transparent
        For i As Integer = 0 To 33
            Me.treeImageList.Images.Add(New System.Drawing.Bitmap(16, 16))
        Next
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ViewMenu, Me.RunMenu, Me.ReportsMenu, Me.ActionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(802, 24)
        Me.MainMenu.TabIndex = 0
        Me.MainMenu.Text = "MainMenu"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMI, Me.ExitToolStripMI})
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(37, 20)
        Me.FileMenu.Text = "File"
        '
        'SettingsToolStripMI
        '
        Me.SettingsToolStripMI.Name = "SettingsToolStripMI"
        Me.SettingsToolStripMI.Size = New System.Drawing.Size(116, 22)
        Me.SettingsToolStripMI.Text = "Settings"
        '
        'ExitToolStripMI
        '
        Me.ExitToolStripMI.Name = "ExitToolStripMI"
        Me.ExitToolStripMI.Size = New System.Drawing.Size(116, 22)
        Me.ExitToolStripMI.Text = "Exit"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowStatusBarToolStripMI, Me.ShowErrors})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(44, 20)
        Me.ViewMenu.Text = "View"
        '
        'ShowStatusBarToolStripMI
        '
        Me.ShowStatusBarToolStripMI.Checked = True
        Me.ShowStatusBarToolStripMI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowStatusBarToolStripMI.Name = "ShowStatusBarToolStripMI"
        Me.ShowStatusBarToolStripMI.Size = New System.Drawing.Size(157, 22)
        Me.ShowStatusBarToolStripMI.Text = "Show status bar"
        '
        'ShowErrors
        '
        Me.ShowErrors.Enabled = False
        Me.ShowErrors.Name = "ShowErrors"
        Me.ShowErrors.Size = New System.Drawing.Size(157, 22)
        Me.ShowErrors.Text = "Show errors"
        '
        'RunMenu
        '
        Me.RunMenu.Name = "RunMenu"
        Me.RunMenu.Size = New System.Drawing.Size(40, 20)
        Me.RunMenu.Text = "Run"
        '
        'ActionsToolStripMenuItem
        '
        Me.ActionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCreateClaim, Me.menuPrintBlankClaim, Me.menuAllFails, Me.PatientDebuggerToolStripMenuItem, Me.gotoSubmitToolStripMenuItem, Me.ImportDebugMenu, Me.Test2ToolStripMenuItem})
        Me.ActionsToolStripMenuItem.Name = "ActionsToolStripMenuItem"
        Me.ActionsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ActionsToolStripMenuItem.Text = "Actions"
        '
        'menuCreateClaim
        '
        Me.menuCreateClaim.Name = "menuCreateClaim"
        Me.menuCreateClaim.Size = New System.Drawing.Size(200, 22)
        Me.menuCreateClaim.Text = "Create claim"
        '
        'menuPrintBlankClaim
        '
        Me.menuPrintBlankClaim.Name = "menuPrintBlankClaim"
        Me.menuPrintBlankClaim.Size = New System.Drawing.Size(200, 22)
        Me.menuPrintBlankClaim.Text = "Print blank claim"
        '
        'menuAllFails
        '
        Me.menuAllFails.Name = "menuAllFails"
        Me.menuAllFails.Size = New System.Drawing.Size(200, 22)
        Me.menuAllFails.Text = "Force all failing claims"
        '
        'PatientDebuggerToolStripMenuItem
        '
        Me.PatientDebuggerToolStripMenuItem.Name = "PatientDebuggerToolStripMenuItem"
        Me.PatientDebuggerToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.PatientDebuggerToolStripMenuItem.Text = "Patient debugger"
        '
        'gotoSubmitToolStripMenuItem
        '
        Me.gotoSubmitToolStripMenuItem.Name = "gotoSubmitToolStripMenuItem"
        Me.gotoSubmitToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.gotoSubmitToolStripMenuItem.Text = "Go to submission"
        '
        'ImportDebugMenu
        '
        Me.ImportDebugMenu.Name = "ImportDebugMenu"
        Me.ImportDebugMenu.Size = New System.Drawing.Size(200, 22)
        Me.ImportDebugMenu.Text = "Import debug"
        '
        'Test2ToolStripMenuItem
        '
        Me.Test2ToolStripMenuItem.Name = "Test2ToolStripMenuItem"
        Me.Test2ToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.Test2ToolStripMenuItem.Text = "Test2"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.VisitTalriVikWebsiteToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'VisitTalriVikWebsiteToolStripMenuItem
        '
        Me.VisitTalriVikWebsiteToolStripMenuItem.Name = "VisitTalriVikWebsiteToolStripMenuItem"
        Me.VisitTalriVikWebsiteToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.VisitTalriVikWebsiteToolStripMenuItem.Text = "Visit TalriVik website"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for updates"
        '
        'ExportBindingSource
        '
        Me.ExportBindingSource.DataMember = "Claims"
        Me.ExportBindingSource.DataSource = Me.RcData
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.PanelDefault)
        Me.PanelMain.Controls.Add(Me.TabControlServices)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 51)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(802, 578)
        Me.PanelMain.TabIndex = 2
        '
        'PanelDefault
        '
        Me.PanelDefault.BackColor = System.Drawing.Color.White
        Me.PanelDefault.Controls.Add(Me.LabelVersion)
        Me.PanelDefault.Controls.Add(Me.Label1)
        Me.PanelDefault.Controls.Add(Me.PictureBox4)
        Me.PanelDefault.Controls.Add(Me.PictureBox2)
        Me.PanelDefault.Controls.Add(Me.PictureBox1)
        Me.PanelDefault.Controls.Add(Me.PictureBoxTrustLogo)
        Me.PanelDefault.Controls.Add(Me.PictureBoxBackground)
        Me.PanelDefault.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDefault.Location = New System.Drawing.Point(0, 0)
        Me.PanelDefault.Name = "PanelDefault"
        Me.PanelDefault.Size = New System.Drawing.Size(802, 578)
        Me.PanelDefault.TabIndex = 1
        '
        'LabelVersion
        '
        Me.LabelVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabelVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.Location = New System.Drawing.Point(690, 536)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(100, 32)
        Me.LabelVersion.TabIndex = 6
        Me.LabelVersion.Text = "VERSION"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(560, 60)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Welcome to the TalriVik SV Tool." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Choose the dates above and press Run to audit your enhanced services."
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.Location = New System.Drawing.Point(116, 90)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.TabIndex = 4
        Me.PictureBox4.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Location = New System.Drawing.Point(68, 90)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Location = New System.Drawing.Point(20, 90)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'PictureBoxTrustLogo
        '
        Me.PictureBoxTrustLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxTrustLogo.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxTrustLogo.Location = New System.Drawing.Point(622, 12)
        Me.PictureBoxTrustLogo.Name = "PictureBoxTrustLogo"
        Me.PictureBoxTrustLogo.Size = New System.Drawing.Size(168, 80)
        Me.PictureBoxTrustLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxTrustLogo.TabIndex = 1
        Me.PictureBoxTrustLogo.TabStop = False
        '
        'PictureBoxBackground
        '
        Me.PictureBoxBackground.BackColor = System.Drawing.Color.White
        Me.PictureBoxBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBoxBackground.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxBackground.Name = "PictureBoxBackground"
        Me.PictureBoxBackground.Size = New System.Drawing.Size(802, 578)
        Me.PictureBoxBackground.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxBackground.TabIndex = 0
        Me.PictureBoxBackground.TabStop = False
        '
        'TabControlServices
        '
        Me.TabControlServices.Controls.Add(Me.TabPageNews)
        Me.TabControlServices.Controls.Add(Me.TabPageExport)
        Me.TabControlServices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlServices.Location = New System.Drawing.Point(0, 0)
        Me.TabControlServices.Name = "TabControlServices"
        Me.TabControlServices.SelectedIndex = 0
        Me.TabControlServices.Size = New System.Drawing.Size(802, 578)
        Me.TabControlServices.TabIndex = 0
        '
        'TabPageNews
        '
        Me.TabPageNews.Controls.Add(Me.WebBrowserNews)
        Me.TabPageNews.Location = New System.Drawing.Point(4, 22)
        Me.TabPageNews.Name = "TabPageNews"
        Me.TabPageNews.Size = New System.Drawing.Size(794, 552)
        Me.TabPageNews.TabIndex = 0
        Me.TabPageNews.Text = "News"
        Me.TabPageNews.UseVisualStyleBackColor = True
        '
        'WebBrowserNews
        '
        Me.WebBrowserNews.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserNews.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowserNews.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserNews.Name = "WebBrowserNews"
        Me.WebBrowserNews.Size = New System.Drawing.Size(794, 552)
        Me.WebBrowserNews.TabIndex = 0
        '
        'TabPageExport
        '
        Me.TabPageExport.Controls.Add(Me.ExportDataGridView)
        Me.TabPageExport.Controls.Add(Me.PanelExport)
        Me.TabPageExport.Location = New System.Drawing.Point(4, 22)
        Me.TabPageExport.Name = "TabPageExport"
        Me.TabPageExport.Size = New System.Drawing.Size(794, 552)
        Me.TabPageExport.TabIndex = 1
        Me.TabPageExport.Text = "Submission"
        Me.TabPageExport.UseVisualStyleBackColor = True
        '
        'ExportDataGridView
        '
        Me.ExportDataGridView.AllowUserToAddRows = False
        Me.ExportDataGridView.AllowUserToDeleteRows = False
        Me.ExportDataGridView.AutoGenerateColumns = False
        Me.ExportDataGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ExportDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExportDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RemoveDataGridViewButtonColumn, Me.SurnameDataGridViewTextBoxColumn, Me.ForenameDataGridViewTextBoxColumn, Me.ServiceDataGridViewTextBoxColumn, Me.DateDataGridViewTextBoxColumn, Me.CHINumberDataGridViewTextBoxColumn, Me.Amount1DataGridViewTextBoxColumn, Me.Amount2DataGridViewTextBoxColumn, Me.Amount3DataGridViewTextBoxColumn, Me.TotalAmountDataGridViewTextBoxColumn, Me.EncounterDataGridViewTextBoxColumn})
        Me.ExportDataGridView.DataSource = Me.ExportBindingSource
        Me.ExportDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExportDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.ExportDataGridView.Name = "ExportDataGridView"
        Me.ExportDataGridView.ReadOnly = True
        Me.ExportDataGridView.Size = New System.Drawing.Size(794, 516)
        Me.ExportDataGridView.TabIndex = 0
        '
        'RemoveDataGridViewButtonColumn
        '
        Me.RemoveDataGridViewButtonColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.RemoveDataGridViewButtonColumn.HeaderText = ""
        Me.RemoveDataGridViewButtonColumn.Name = "RemoveDataGridViewButtonColumn"
        Me.RemoveDataGridViewButtonColumn.ReadOnly = True
        Me.RemoveDataGridViewButtonColumn.Text = "Remove"
        Me.RemoveDataGridViewButtonColumn.UseColumnTextForButtonValue = True
        Me.RemoveDataGridViewButtonColumn.Width = 60
        '
        'SurnameDataGridViewTextBoxColumn
        '
        Me.SurnameDataGridViewTextBoxColumn.DataPropertyName = "Surname"
        Me.SurnameDataGridViewTextBoxColumn.HeaderText = "Surname"
        Me.SurnameDataGridViewTextBoxColumn.Name = "SurnameDataGridViewTextBoxColumn"
        Me.SurnameDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ForenameDataGridViewTextBoxColumn
        '
        Me.ForenameDataGridViewTextBoxColumn.DataPropertyName = "Forename"
        Me.ForenameDataGridViewTextBoxColumn.HeaderText = "Forename"
        Me.ForenameDataGridViewTextBoxColumn.Name = "ForenameDataGridViewTextBoxColumn"
        Me.ForenameDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ServiceDataGridViewTextBoxColumn
        '
        Me.ServiceDataGridViewTextBoxColumn.DataPropertyName = "Service"
        Me.ServiceDataGridViewTextBoxColumn.HeaderText = "Service"
        Me.ServiceDataGridViewTextBoxColumn.Name = "ServiceDataGridViewTextBoxColumn"
        Me.ServiceDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DateDataGridViewTextBoxColumn
        '
        Me.DateDataGridViewTextBoxColumn.DataPropertyName = "Date"
        Me.DateDataGridViewTextBoxColumn.HeaderText = "Date"
        Me.DateDataGridViewTextBoxColumn.Name = "DateDataGridViewTextBoxColumn"
        Me.DateDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CHINumberDataGridViewTextBoxColumn
        '
        Me.CHINumberDataGridViewTextBoxColumn.DataPropertyName = "CHINumber"
        Me.CHINumberDataGridViewTextBoxColumn.HeaderText = "CHI Number"
        Me.CHINumberDataGridViewTextBoxColumn.Name = "CHINumberDataGridViewTextBoxColumn"
        Me.CHINumberDataGridViewTextBoxColumn.ReadOnly = True
        '
        'Amount1DataGridViewTextBoxColumn
        '
        Me.Amount1DataGridViewTextBoxColumn.DataPropertyName = "Amount1"
        Me.Amount1DataGridViewTextBoxColumn.HeaderText = "Amount 1"
        Me.Amount1DataGridViewTextBoxColumn.Name = "Amount1DataGridViewTextBoxColumn"
        Me.Amount1DataGridViewTextBoxColumn.ReadOnly = True
        '
        'Amount2DataGridViewTextBoxColumn
        '
        Me.Amount2DataGridViewTextBoxColumn.DataPropertyName = "Amount2"
        Me.Amount2DataGridViewTextBoxColumn.HeaderText = "Amount 2"
        Me.Amount2DataGridViewTextBoxColumn.Name = "Amount2DataGridViewTextBoxColumn"
        Me.Amount2DataGridViewTextBoxColumn.ReadOnly = True
        '
        'Amount3DataGridViewTextBoxColumn
        '
        Me.Amount3DataGridViewTextBoxColumn.DataPropertyName = "Amount3"
        Me.Amount3DataGridViewTextBoxColumn.HeaderText = "Amount 3"
        Me.Amount3DataGridViewTextBoxColumn.Name = "Amount3DataGridViewTextBoxColumn"
        Me.Amount3DataGridViewTextBoxColumn.ReadOnly = True
        '
        'TotalAmountDataGridViewTextBoxColumn
        '
        Me.TotalAmountDataGridViewTextBoxColumn.DataPropertyName = "TotalAmount"
        Me.TotalAmountDataGridViewTextBoxColumn.HeaderText = "Total"
        Me.TotalAmountDataGridViewTextBoxColumn.Name = "TotalAmountDataGridViewTextBoxColumn"
        Me.TotalAmountDataGridViewTextBoxColumn.ReadOnly = True
        '
        'EncounterDataGridViewTextBoxColumn
        '
        Me.EncounterDataGridViewTextBoxColumn.DataPropertyName = "Encounter"
        Me.EncounterDataGridViewTextBoxColumn.HeaderText = "Encounter"
        Me.EncounterDataGridViewTextBoxColumn.Name = "EncounterDataGridViewTextBoxColumn"
        Me.EncounterDataGridViewTextBoxColumn.ReadOnly = True
        '
        'PanelExport
        '
        Me.PanelExport.Controls.Add(Me.btnSubmit)
        Me.PanelExport.Controls.Add(Me.btnExport)
        Me.PanelExport.Controls.Add(Me.btnEndOfYearRep)
        Me.PanelExport.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelExport.Location = New System.Drawing.Point(0, 516)
        Me.PanelExport.Name = "PanelExport"
        Me.PanelExport.Size = New System.Drawing.Size(794, 36)
        Me.PanelExport.TabIndex = 1
        '
        'btnSubmit
        '
        Me.btnSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubmit.Location = New System.Drawing.Point(707, 7)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(75, 23)
        Me.btnSubmit.TabIndex = 2
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(626, 7)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 1
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnEndOfYearRep
        '
        Me.btnEndOfYearRep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEndOfYearRep.Location = New System.Drawing.Point(12, 7)
        Me.btnEndOfYearRep.Name = "btnEndOfYearRep"
        Me.btnEndOfYearRep.Size = New System.Drawing.Size(120, 23)
        Me.btnEndOfYearRep.TabIndex = 0
        Me.btnEndOfYearRep.Text = "End of year report"
        Me.btnEndOfYearRep.UseVisualStyleBackColor = True
        '
        'PanelStatus
        '
        Me.PanelStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelStatus.Controls.Add(Me.LabelStatus)
        Me.PanelStatus.Controls.Add(Me.ProgressBarMain)
        Me.PanelStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelStatus.Location = New System.Drawing.Point(0, 629)
        Me.PanelStatus.Name = "PanelStatus"
        Me.PanelStatus.Size = New System.Drawing.Size(802, 24)
        Me.PanelStatus.TabIndex = 3
        '
        'LabelStatus
        '
        Me.LabelStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelStatus.Location = New System.Drawing.Point(0, 0)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(598, 20)
        Me.LabelStatus.TabIndex = 0
        Me.LabelStatus.Text = "Ready"
        Me.LabelStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBarMain
        '
        Me.ProgressBarMain.Dock = System.Windows.Forms.DockStyle.Right
        Me.ProgressBarMain.Location = New System.Drawing.Point(598, 0)
        Me.ProgressBarMain.Name = "ProgressBarMain"
        Me.ProgressBarMain.Size = New System.Drawing.Size(200, 20)
        Me.ProgressBarMain.TabIndex = 1
        '
        'DownloadBackgroundWorker
        '
        Me.DownloadBackgroundWorker.WorkerSupportsCancellation = True
        '
        'SVToolMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(802, 653)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelStatus)
        Me.Controls.Add(Me.PanelRun)
        Me.Controls.Add(Me.MainMenu)
        Me.MainMenuStrip = Me.MainMenu
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "SVToolMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TalriVik SV Tool"
        CType(Me.RcData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRun.ResumeLayout(False)
        Me.PanelRun.PerformLayout()
        Me.runToolStrip.ResumeLayout(False)
        Me.runToolStrip.PerformLayout()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        CType(Me.ExportBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExportBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelDefault.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxTrustLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlServices.ResumeLayout(False)
        Me.TabPageNews.ResumeLayout(False)
        Me.TabPageExport.ResumeLayout(False)
        CType(Me.ExportDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelExport.ResumeLayout(False)
        Me.PanelStatus.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents MainBackgroundWorker As System.ComponentModel.BackgroundWorker
    Public WithEvents RcData As RCData
    Public WithEvents DTPEnd As System.Windows.Forms.DateTimePicker
    Public WithEvents DTPStart As System.Windows.Forms.DateTimePicker
    Public WithEvents PanelRun As System.Windows.Forms.Panel
    Public WithEvents ReportsMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents treeImageList As System.Windows.Forms.ImageList
    Public WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Public WithEvents ExportBindingSource As System.Windows.Forms.BindingSource
    Public WithEvents ToolTipInfo As System.Windows.Forms.ToolTip
    Public WithEvents toLabel As System.Windows.Forms.Label
    Public WithEvents runToolStrip As System.Windows.Forms.ToolStrip
    Public WithEvents PanelMain As System.Windows.Forms.Panel
    Public WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents SettingsToolStripMI As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ExitToolStripMI As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ShowStatusBarToolStripMI As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ShowErrors As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Test2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents RunSplitButton As System.Windows.Forms.ToolStripSplitButton
    Public WithEvents PictureBoxBackground As System.Windows.Forms.PictureBox
    Public WithEvents TabControlServices As System.Windows.Forms.TabControl
    Public WithEvents TabPageExport As System.Windows.Forms.TabPage
    Public WithEvents ExportDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ExportBindingSource1 As System.Windows.Forms.BindingSource
    Public WithEvents LabelVersion As System.Windows.Forms.Label
    Public WithEvents btnEndOfYearRep As System.Windows.Forms.Button
    Public WithEvents btnExport As System.Windows.Forms.Button
    Public WithEvents PanelExport As System.Windows.Forms.Panel
    Public WithEvents ImportDebugMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents rangeSplitButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents LabelOr As System.Windows.Forms.Label
    Friend WithEvents PanelStatus As System.Windows.Forms.Panel
    Public WithEvents ProgressBarMain As System.Windows.Forms.ProgressBar
    Public WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Public WithEvents gotoSubmitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPrintBlankClaim As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuCreateClaim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PatientDebuggerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents RunMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadBackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisitTalriVikWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPageNews As System.Windows.Forms.TabPage
    Public WithEvents WebBrowserNews As System.Windows.Forms.WebBrowser
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelDefault As System.Windows.Forms.Panel
    Public WithEvents PictureBoxTrustLogo As System.Windows.Forms.PictureBox
    Public WithEvents btnRunJan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunFeb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunMar As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunApr As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunMay As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunJun As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunJul As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunAug As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunSep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunOct As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunNov As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnRunDec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuAllFails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveDataGridViewButtonColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents SurnameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ForenameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ServiceDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CHINumberDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount1DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount2DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount3DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalAmountDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EncounterDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
