Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Net

Partial Public Class SVToolMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown in About and parsed with Version.Parse when an update check succeeds, so it must be a
    ''' dotted version such as 2.4.1.
    ''' </summary>
    Public Shared localVersion As String = ""
    Public Shared EnableEmailForcedClaims As Boolean
    Public Shared NewsURL As String = ""
    ''' <summary>The service being audited; "" when all enabled services run.</summary>
    Public Shared CurrentService As String = ""
    ''' <summary>
    ''' Cleared by StartAudit before each run; when a run completes with entries, they are listed
    ''' one per line in a message box.
    ''' </summary>
    Public Shared AuditNoPatients As New List(Of String)
    ''' <summary>
    ''' Load wires each entry's run button and menu item to RunOneService; the worker audits either
    ''' the enabled entries or the one named by CurrentService.
    ''' </summary>
    Public Shared EnhancedServices As New List(Of EnhancedService)
    ''' <summary>
    ''' True only after a month button, or after the range button while LaunchEOY is set; every
    ''' other start clears it.
    ''' </summary>
    Public Shared submissionAudit As Boolean
    Public Shared debugViewed As Boolean
    Public Shared LaunchEOY As Boolean
    ''' <summary>Where Check for updates reads the latest version (registry value UpdateURL).</summary>
    Public Shared UpdateURL As String = "http://news.vendor.example/sv_version.txt"

    ''' <summary>
    ''' Set by the constructor, so SetStatusText can update the status line from shared code and the
    ''' worker thread without a form reference.
    ''' </summary>
    Private Shared mainWindow As SVToolMain

    ''' <summary>
    ''' The shared collections are replaced before InitializeComponent, so a new window does not
    ''' inherit another window's services or query errors.
    ''' </summary>
    Public Sub New()
        EnhancedServices = New List(Of EnhancedService)
        availableServices = New List(Of ServiceControls)
        queryErrorTables = New System.Collections.ObjectModel.Collection(Of String)
        InitializeComponent()
        mainWindow = Me
    End Sub

#Region "Overridable members of a board's program"

    ''' <summary>
    ''' Called first in Load; the base program configures no services.
    ''' </summary>
    Public Overridable Sub ConfigureAvailableServices()
    End Sub

    ''' <summary>Adds the finished services' tabs; True when one of them found patients.</summary>
    Public Overridable Function finishAuditLocal() As Boolean
        ' The base program adds no tabs, so the completion handler never moves to a result tab.
        Return False
    End Function

    ''' <summary>
    ''' Called by Create claim with the selected patient node, and by ForceFailing for each node
    ''' whose TreeInfo allows a forced claim; the base program does nothing.
    ''' </summary>
    Public Overridable Sub forceClaim(ByVal ClaimNode As TreeNode)
    End Sub

    ''' <summary>
    ''' Reached only when the selected node's TreeInfo has AllowDebug set.
    ''' </summary>
    Public Overridable Sub DebugPatientLocal(ByVal patientInfo As TreeInfo)
    End Sub

    ''' <summary>Mails the submission file of the claims left in the export tab to the CHP.</summary>
    Public Overridable Sub sendSubmission()
        ' popSubmit runs first, so RcData.Submit matches the grid rows as they stand now,
        ' including any the user removed; createXML then returns the path that is passed to
        ' sendEmail and reported on success, and a failed send shows nothing here.
        popSubmit()
        Dim file As String = createXML(True)
        If sendEmail(CHPlist.getEmail(CHP), "TalriVik submission from " & PracticeName, "Practice Number: " & PracticeCode, file) Then
            MessageBox.Show("Your submission was successfully sent, a copy of your submission file can be found at " & file)
        End If
    End Sub

    Public Overridable Sub menuPrintBlankClaim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPrintBlankClaim.Click
    End Sub

    ''' <summary>Audits the last complete financial year, as the end-of-year submission when LaunchEOY.</summary>
    Public Overridable Sub RangeSplitButton_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles rangeSplitButton.ButtonClick
        ' The year runs April to March: in May of year Y, endYear is Y and the audit covers 1
        ' April Y-1 to 31 March Y; in February of Y, endYear is Y-1, giving 1 April Y-2 to 31
        ' March Y-1.
        Dim endYear As Integer = If(Now.Month >= 4, Now.Year, Now.Year - 1)
        ' Without LaunchEOY both flags are False and this is an ordinary audit of that year.
        submissionAudit = LaunchEOY
        YearEndAudit = LaunchEOY
        StartAudit("", New Date(endYear - 1, 4, 1), New Date(endYear, 3, 31))
    End Sub

    Public Overridable Sub Test2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Test2ToolStripMenuItem.Click
    End Sub

#End Region

#Region "Start-up"

    ''' <summary>
    ''' Runs ConfigureAvailableServices before GetRegistry and before the menus are built, so
    ''' whatever a derived program puts in availableServices and EnhancedServices during
    ''' configuration is what gets menu items and click handlers here.
    ''' </summary>
    Private Sub SVToolMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The range button follows "or", wherever the form's scaling put it.
        rangeSplitButton.Margin = New Padding(LabelOr.Right + 4 - RunSplitButton.Bounds.Right, 1, 0, 2)
        ConfigureAvailableServices()
        GetRegistry()
        ' Each ServiceControls contributes one item to the Run menu and one to the run split
        ' button.
        For Each sc As ServiceControls In availableServices
            RunMenu.DropDownItems.Add(sc.runMenuItem)
            RunSplitButton.DropDownItems.Add(sc.runSplitBtnItem)
        Next
        For Each es As EnhancedService In EnhancedServices
            ' The lambdas capture this per-iteration copy, so each button runs its own service.
            Dim service As EnhancedService = es
            AddHandler es.RunButton.Click, Sub() RunOneService(service)
            AddHandler es.RunMenu.Click, Sub() RunOneService(service)
        Next
        ' A failed navigation is ignored so a bad NewsURL does not stop the form loading.
        Try
            WebBrowserNews.Navigate(NewsURL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Sets the status line; safe from the worker thread.</summary>
    Public Shared Sub SetStatusText(ByVal text As String)
        ' Returns quietly when no window exists or it is disposed, for example when a worker
        ' reports after the window closed.
        If mainWindow Is Nothing OrElse mainWindow.IsDisposed Then Return
        If mainWindow.InvokeRequired Then
            ' BeginInvoke posts the same call to the UI thread and returns without waiting; that
            ' call then takes the Else branch.
            mainWindow.BeginInvoke(New Action(Of String)(AddressOf SetStatusText), text)
        Else
            mainWindow.LabelStatus.Text = text
        End If
    End Sub

    ''' <summary>The reporting database named by the Server and Reporting database settings.</summary>
    Public Shared Function ConnectionString() As String
        ' Windows authentication (SSPI) is used; ServerName and ReportsDB are inserted as they
        ' stand.
        Return "Provider=SQLOLEDB;Data Source=" & ServerName & ";Initial Catalog=" & ReportsDB & ";Integrated Security=SSPI"
    End Function

    Public Shared Function getClinician(ByVal dataSet As DataSet, ByVal code As String) As String
        ' Single quotes are doubled so the code stays inside the filter literal: O'B becomes
        ' 'O''B'. The Clinicians table must exist in dataSet; the first match's Name is returned,
        ' or "" when none matches.
        Dim rows() As DataRow = dataSet.Tables("Clinicians").Select("ClinicianCode = '" & code.Replace("'", "''") & "'")
        If rows.Length = 0 Then Return ""
        Return rows(0)("Name").ToString
    End Function

#End Region

#Region "Running audits"

    Private Sub RunSplitButton_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles RunSplitButton.ButtonClick
        ' Both flags are cleared so a plain date-range run is never treated as a submission or
        ' year-end audit.
        submissionAudit = False
        YearEndAudit = False
        StartAudit("", DTPStart.Value.Date, DTPEnd.Value.Date)
    End Sub

    Private Sub RunOneService(ByVal service As EnhancedService)
        submissionAudit = False
        YearEndAudit = False
        ' The worker matches this name directly, so the service runs even when it is not enabled.
        StartAudit(service.ServiceName, DTPStart.Value.Date, DTPEnd.Value.Date)
    End Sub

    ''' <summary>The monthly submission audit; the item's text ends with the year.</summary>
    Private Sub btnRunMonth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRunJan.Click, btnRunFeb.Click, btnRunMar.Click, btnRunApr.Click, _
            btnRunMay.Click, btnRunJun.Click, btnRunJul.Click, btnRunAug.Click, btnRunSep.Click, btnRunOct.Click, btnRunNov.Click, btnRunDec.Click
        ' The sender's position among the twelve items plus one gives the month, 1 for January to
        ' 12 for December.
        Dim month As Integer = Array.IndexOf(New ToolStripMenuItem() {btnRunJan, btnRunFeb, btnRunMar, btnRunApr, btnRunMay, btnRunJun, _
                                                                      btnRunJul, btnRunAug, btnRunSep, btnRunOct, btnRunNov, btnRunDec}, sender) + 1
        Dim text As String = CType(sender, ToolStripMenuItem).Text
        ' The year is the text after the last space. For the June item ending in " Y", the range
        ' is 1 June Y to 30 June Y, because AddMonths(1).AddDays(-1) lands on the month's last
        ' day, 28 or 29 for February.
        Dim first As New Date(CInt(text.Substring(text.LastIndexOf(" ") + 1)), month, 1)
        submissionAudit = True
        YearEndAudit = False
        StartAudit("", first, first.AddMonths(1).AddDays(-1))
    End Sub

    Private Sub StartAudit(ByVal service As String, ByVal fromDate As Date, ByVal toDate As Date)
        ' A start while a run is busy is ignored; RunWorkerAsync would throw otherwise.
        If MainBackgroundWorker.IsBusy Then Return
        CurrentService = service
        AuditStart = fromDate
        AuditEnd = toDate
        ' The worker adds the claims; the export grid hears of them when the run ends.
        ExportBindingSource.RaiseListChangedEvents = False
        ' The previous run's data, errors and empty-service names are cleared before the worker
        ' fills them again; the export grid is not told until ResetBindings in the completion
        ' handler.
        RcData.Clear()
        queryErrorTables.Clear()
        AuditNoPatients.Clear()
        For Each es As EnhancedService In EnhancedServices
            ' The completion handler and ShowErrors read trigger errors only from services with
            ' AuditComplete set, so stale flags would show the last run's errors.
            es.AuditComplete = False
        Next
        ProgressBarMain.Value = 0
        SetStatusText("Auditing " & fromDate.ToString("dd/MM/yyyy") & " to " & toDate.ToString("dd/MM/yyyy"))
        MainBackgroundWorker.RunWorkerAsync()
    End Sub

    ''' <summary>Fetches the data once for the services being run, then audits each of them.</summary>
    Private Sub MainBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles MainBackgroundWorker.DoWork
        Dim services As New List(Of EnhancedService)
        For Each es As EnhancedService In EnhancedServices
            ' With CurrentService "" every enabled service is chosen; otherwise only the service
            ' with that name, enabled or not.
            If (CurrentService = "" And es.ServiceEnabled) Or es.ServiceName = CurrentService Then services.Add(es)
        Next
        ' With nothing to audit no connection is opened, and the completion handler still runs and
        ' shows empty results.
        If services.Count = 0 Then Return
        Dim connection As New OleDbConnection(ConnectionString)
        Try
            connection.Open()
        Catch ex As Exception
            ' A connection failure ends the run with no data; the message enables ShowErrors
            ' afterwards.
            queryErrorTables.Add("Connection: " & ex.Message)
            Return
        End Try
        SetStatusText("Reading the practice's records")
        PopDPLog(connection)
        ' Each service contributes one WHERE fragment per kind. Joining them with OR lets one
        ' query per table serve every chosen service, so fragments A and B become "A OR B".
        Dim triggers, criteria, scriptCodes As New List(Of String)
        For Each es As EnhancedService In services
            triggers.Add(es.readcodes.GetTriggerWhere("r.ReadCode"))
            criteria.Add(es.readcodes.GetAllWhere())
            scriptCodes.Add(es.scripts.GetAllWhere("BNFCode"))
        Next
        PopTriggersNew(String.Join(" OR ", triggers), RcData.Tables("Triggers"), connection)
        PopCriteria(String.Join(" OR ", criteria), RcData.Readcodes, connection)
        popScripts(String.Join(" OR ", scriptCodes), RcData.Tables("Scripts"), connection)
        ' Clinician names are copied into RcData so getClinician can look them up without a
        ' connection; a failure is recorded and the audits still run.
        Try
            Dim reader As OleDbDataReader = New OleDbCommand("SELECT ClinicianCode, Name FROM xv_clinicians", connection).ExecuteReader()
            While reader.Read
                RcData.Tables("Clinicians").Rows.Add(reader("ClinicianCode"), reader("Name"))
            End While
            reader.Close()
        Catch ex As Exception
            queryErrorTables.Add("Clinicians: " & ex.Message)
        End Try
        ' The connection is closed before the per-service audits, which receive the form and the
        ' worker rather than a connection.
        connection.Close()
        For Each es As EnhancedService In services
            SetStatusText("Auditing " & es.ServiceName)
            ' An exception from one service is recorded under its name, and the remaining services
            ' still run.
            Try
                es.RunAudit(Me, MainBackgroundWorker)
            Catch ex As Exception
                queryErrorTables.Add(es.ServiceName & ": " & ex.Message)
            End Try
        Next
    End Sub

    Private Sub MainBackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles MainBackgroundWorker.ProgressChanged
        ' Clamped because a ProgressBar throws outside its 0 to 100 range: 130 shows as 100 and -5
        ' as 0.
        ProgressBarMain.Value = Math.Max(0, Math.Min(100, e.ProgressPercentage))
    End Sub

    ''' <summary>Replaces the service tabs with the new results and fills the export tab.</summary>
    Private Sub MainBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles MainBackgroundWorker.RunWorkerCompleted
        ' An exception thrown outside the per-service Try in DoWork arrives here.
        If e.Error IsNot Nothing Then queryErrorTables.Add(e.Error.Message)
        ' ToList takes a copy because removing tabs while enumerating the live collection would
        ' throw; only the news and export tabs survive.
        For Each tab As TabPage In TabControlServices.TabPages.Cast(Of TabPage).ToList
            If tab IsNot TabPageNews And tab IsNot TabPageExport Then TabControlServices.TabPages.Remove(tab)
        Next
        Dim found As Boolean = finishAuditLocal()
        TotalPatients = PracticeSize
        ' Events are turned back on, and ResetBindings makes the grid re-read the list once with
        ' every claim added during the run.
        ExportBindingSource.RaiseListChangedEvents = True
        ExportBindingSource.ResetBindings(False)
        PanelDefault.Visible = False
        TabControlServices.Visible = True
        ' Selects the last tab page when finishAuditLocal reports that patients were found.
        If found Then TabControlServices.SelectedIndex = TabControlServices.TabPages.Count - 1
        Dim triggerErrors As Boolean = EnhancedServices.Exists(Function(es) es.AuditComplete AndAlso es.TriggerErrors.Nodes.Count > 0)
        ' Enabled when there are query errors or trigger errors from services that completed.
        ShowErrors.Enabled = queryErrorTables.Count > 0 Or triggerErrors
        ProgressBarMain.Value = 100
        SetStatusText("Audit complete for " & AuditStart.ToString("dd/MM/yyyy") & " to " & AuditEnd.ToString("dd/MM/yyyy"))
        If AuditNoPatients.Count > 0 Then
            MessageBox.Show("No patients were found for:" & vbNewLine & String.Join(vbNewLine, AuditNoPatients), "Audit complete")
        End If
    End Sub

    ''' <summary>Drops the Reports menu entry a service's previous run left.</summary>
    Public Sub removeRunMenuItem(ByVal serviceName As String)
        ' Items are matched by their Name key, which must equal the service name.
        If ReportsMenu.DropDownItems.ContainsKey(serviceName) Then ReportsMenu.DropDownItems.RemoveByKey(serviceName)
    End Sub

#End Region

#Region "Submission"

    ''' <summary>Fills RcData.Submit from the claims left in the export grid.</summary>
    Public Sub popSubmit()
        ' Cleared first so repeated sends do not duplicate rows.
        RcData.Submit.Clear()
        For Each gridRow As DataGridViewRow In ExportDataGridView.Rows
            ' Rows with no DataRowView, such as the grid's new-row placeholder, are skipped; the
            ' values are added in the same order as Submit's columns.
            Dim claim As DataRowView = TryCast(gridRow.DataBoundItem, DataRowView)
            If claim IsNot Nothing Then
                RcData.Submit.Rows.Add(claim("Date"), claim("CHINumber"), claim("Service"), claim("Amount1"), claim("Amount2"), claim("Amount3"), claim("TotalAmount"), claim("Encounter"))
            End If
        Next
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmit.Click
        sendSubmission()
    End Sub

    Private Sub gotoSubmitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles gotoSubmitToolStripMenuItem.Click
        TabControlServices.SelectedTab = TabPageExport
    End Sub

#End Region

#Region "Menus"

    Private Sub ExitToolStripMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMI.Click
        Close()
    End Sub

    Private Sub ShowStatusBarToolStripMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShowStatusBarToolStripMI.Click
        PanelStatus.Visible = Not PanelStatus.Visible
        ShowStatusBarToolStripMI.Checked = PanelStatus.Visible
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem.Click
        MessageBox.Show(localName & vbNewLine & "Version " & localVersion, "About")
    End Sub

    ''' <summary>The query errors and each service's trigger errors.</summary>
    Private Sub ShowErrors_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShowErrors.Click
        ' A new modeless window is built on each click, so it reflects the errors at that moment.
        Dim window As New Form With {.Text = "Errors", .Size = New Size(700, 420)}
        Dim tree As New TreeView With {.Dock = DockStyle.Fill}
        Dim queries As TreeNode = tree.Nodes.Add("Query errors")
        For Each message As String In queryErrorTables
            queries.Nodes.Add(message)
        Next
        For Each es As EnhancedService In EnhancedServices
            ' A clone is added because a TreeNode can belong to only one tree; the service's own
            ' node stays where it is.
            If es.AuditComplete AndAlso es.TriggerErrors.Nodes.Count > 0 Then tree.Nodes.Add(CType(es.TriggerErrors.Clone, TreeNode))
        Next
        tree.ExpandAll()
        window.Controls.Add(tree)
        window.Show()
    End Sub

    ''' <summary>The data pump's last import, from PopDPLog.</summary>
    Private Sub ImportDebugMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportDebugMenu.Click
        ' Opens its own connection, separate from any audit run.
        Dim connection As New OleDbConnection(ConnectionString)
        Try
            connection.Open()
            If PopDPLog(connection) Then
                MessageBox.Show("Last data import: " & DPDate.ToString("dd/MM/yyyy") & vbNewLine & "Clinical system: " & DPVersion, "Import debug")
            Else
                ' When PopDPLog returns False, the most recent queryErrorTables entry is shown as
                ' the reason.
                MessageBox.Show(queryErrorTables(queryErrorTables.Count - 1), "Import debug")
            End If
            connection.Close()
        Catch ex As Exception
            ' Covers failures to open the connection and any exception thrown inside.
            MessageBox.Show(ex.Message, "Import debug")
        End Try
    End Sub

    ''' <summary>The patient selected in the current result tab, or Nothing.</summary>
    Private Function SelectedPatientNode() As TreeNode
        If TabControlServices.SelectedTab Is Nothing Then Return Nothing
        ' Only direct child TreeViews of the selected tab are searched; the first whose selected
        ' node carries a TreeInfo wins.
        For Each c As Control In TabControlServices.SelectedTab.Controls
            Dim tree As TreeView = TryCast(c, TreeView)
            If tree IsNot Nothing AndAlso tree.SelectedNode IsNot Nothing AndAlso TypeOf tree.SelectedNode.Tag Is TreeInfo Then Return tree.SelectedNode
        Next
        Return Nothing
    End Function

    Private Sub PatientDebuggerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PatientDebuggerToolStripMenuItem.Click
        Dim node As TreeNode = SelectedPatientNode()
        If node IsNot Nothing AndAlso CType(node.Tag, TreeInfo).AllowDebug Then
            DebugPatientLocal(CType(node.Tag, TreeInfo))
        Else
            MessageBox.Show("Select a patient in an audit's results first.", "Patient debugger")
        End If
    End Sub

    Private Sub menuCreateClaim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuCreateClaim.Click
        Dim node As TreeNode = SelectedPatientNode()
        If node IsNot Nothing Then
            forceClaim(node)
        Else
            MessageBox.Show("Select a patient in an audit's results first.", "Create claim")
        End If
    End Sub

    ''' <summary>Forces every failing claim of the results shown.</summary>
    Private Sub menuAllFails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuAllFails.Click
        For Each tab As TabPage In TabControlServices.TabPages
            ' OfType keeps just the tab's direct child tree views.
            For Each tree As TreeView In tab.Controls.OfType(Of TreeView)()
                ForceFailing(tree.Nodes)
            Next
        Next
    End Sub

    Private Sub ForceFailing(ByVal nodes As TreeNodeCollection)
        ' Depth-first: each node is checked before its children, so claims nested at any depth are
        ' forced too.
        For Each node As TreeNode In nodes
            Dim info As TreeInfo = TryCast(node.Tag, TreeInfo)
            If info IsNot Nothing AndAlso info.AllowForceClaim Then forceClaim(node)
            ForceFailing(node.Nodes)
        Next
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ' Clicks while a check is running are ignored.
        If Not DownloadBackgroundWorker.IsBusy Then DownloadBackgroundWorker.RunWorkerAsync(UpdateURL)
    End Sub

    ''' <summary>Reads the latest version, the last line of the text at the update address.</summary>
    Private Sub DownloadBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles DownloadBackgroundWorker.DoWork
        Using client As New WebClient
            ' For "x\r\n2.4.1\r\n", the outer Trim drops the trailing line break, splitting on LF
            ' leaves "2.4.1" last, and the final Trim removes any CR.
            e.Result = client.DownloadString(CStr(e.Argument)).Trim.Split(ChrW(10)).Last.Trim
        End Using
    End Sub

    Private Sub DownloadBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles DownloadBackgroundWorker.RunWorkerCompleted
        Dim latest As Version = Nothing
        ' Network failures and text that is not a version both give the same message.
        If e.Error IsNot Nothing OrElse Not Version.TryParse(CStr(e.Result), latest) Then
            MessageBox.Show("The latest version could not be checked, please try again later.", "Check for updates")
        ElseIf latest > Version.Parse(localVersion) Then
            MessageBox.Show("Version " & e.Result & " is available; you have version " & localVersion & ".", "Check for updates")
        Else
            MessageBox.Show("You have the latest version (" & localVersion & ").", "Check for updates")
        End If
    End Sub

#End Region

End Class
