Imports System.ComponentModel

''' <summary>A service claiming every patient with a BI (9k1A.) in the audit period.</summary>
Friend Class TestBIService
    Inherits EnhancedService

    ''' <summary>
    ''' The same code is registered under both "Trigger" and "BI", and one script pattern is added.
    ''' </summary>
    Public Sub New()
        MyBase.New("Test BI", NewAuditTable())
        readcodes.Add("Trigger", "9k1A.")
        readcodes.Add("BI", "9k1A.")
        scripts.Add("Warfarin", "0208%")
    End Sub

    ''' <summary>
    ''' All columns are text except DateOfBirth and StartDate, which are typed as Date.
    ''' </summary>
    Private Shared Function NewAuditTable() As DataTable
        Dim t As New DataTable("TestBI")
        For Each c As String In {"PatientKey", "CHINumber", "Surname", "Forename", "Readcode", "EncounterKey"}
            t.Columns.Add(c)
        Next
        t.Columns.Add("DateOfBirth", GetType(Date))
        t.Columns.Add("StartDate", GetType(Date))
        Return t
    End Function

    ''' <summary>
    ''' Kept so a test can inspect the Read code table of the last patient audited.
    ''' </summary>
    Public LastReadcodes As DataTable

    ''' <summary>
    ''' Claims a patient at most once. The loop returns True on its first matching row after adding
    ''' one tree node, one claim at 30 and one pass; with no matching row it returns False.
    ''' </summary>
    Protected Overrides Function AuditPatient(pInfo As TreeInfo, StartDate As Date, Trigger As String, PatientRow As DataRow) As Boolean
        LastReadcodes = GetPatientsReadcodes(pInfo.PatientKey)
        ' The date literal is written month first, as DataTable expressions read #...# dates; for
        ' example, 1 October 2026 gives month 10 then day 01.
        For Each r As DataRow In LastReadcodes.Select(readcodes.GetWhere("BI") & " AND StartDate >= #" & SVToolMain.AuditStart.ToString("MM/dd/yyyy") & "#")
            pInfo.AllowDebug = True
            nodes.addNode(New TreeNode(pInfo.NodeText(CDate(r("StartDate")), "")) With {.Tag = pInfo})
            ' 30 is the amount per claim, and CompleteAudit's total uses the same figure.
            AddClaim(PatientRow, CDate(r("StartDate")), ServiceName, 30, 0, 0)
            counts.pass.Incriment(1)
            Return True
        Next
        Return False
    End Function

    Protected Overrides Sub CompleteAudit()
        output.AddSummary("Number of claims", counts.pass.Value)
        ' The amount is passes times 30, so 5 claims give 150, the figure the summary row test
        ' expects.
        AddToFinancial(_MainDataSet, ServiceName, counts.pass.Value, BudgetValue, counts.pass.Value * 30)
    End Sub

    Protected Overrides Sub LocalNodes()
        ' Relies on AuditPatient adding exactly one node per pass, in order, so indexes 0 to
        ' passes minus 1 are the claimed patients.
        For i As Integer = 0 To counts.pass.Value - 1
            AddTreeNode(nodes.getNode(i))
        Next
    End Sub
End Class

''' <summary>The main window as a board's program makes it: one test service, its tab after a run.</summary>
Friend Class TestMain
    Inherits SVToolMain
    ''' <summary>
    ''' The one service this window offers: created in the constructor and registered in
    ''' ConfigureAvailableServices.
    ''' </summary>
    Public Service As TestBIService
    ''' <summary>
    ''' Patient keys passed to the debugger and to forced claims, in call order, for the tests to
    ''' assert on.
    ''' </summary>
    Public Debugged As New List(Of String)
    Public Forced As New List(Of String)

    Public Sub New()
        Service = New TestBIService
    End Sub

    Public Overrides Sub ConfigureAvailableServices()
        ' The About box test expects this version string.
        localVersion = "2.4.17"
        localName = "TalriVik SV Tool Test"
        ' Hands the service's own settings check box, run button and run menu item to the main
        ' window; a test checks that they appear in the Run menu and the split button.
        availableServices.Add(New ServiceControls With {.serviceName = Service.ServiceName, .fullName = Service.ServiceName, .settingsChkBox = Service.SettingsChkBox,
                                                         .runSplitBtnItem = Service.RunButton, .runMenuItem = Service.RunMenu})
    End Sub

    Public Overrides Function finishAuditLocal() As Boolean
        ' Returns False without touching the window when the audit did not finish or found no
        ' patients.
        If Not Service.AuditComplete OrElse Service.NoPatients Then Return False
        ' In order, this drops the service's run menu item, adds its results tab and report menu
        ' entry, builds its tree nodes and renders its output.
        removeRunMenuItem(Service.ServiceName)
        TabControlServices.TabPages.Add(Service.getTab)
        Service.AddReportToMenu(ReportsMenu)
        Service.createNodes()
        Service.renderOutput()
        Return True
    End Function

    ''' <summary>
    ''' Records the key instead of opening the debugger, so a test can check which patient was
    ''' chosen.
    ''' </summary>
    Public Overrides Sub DebugPatientLocal(info As TreeInfo)
        Debugged.Add(info.PatientKey)
    End Sub

    Public Overrides Sub forceClaim(node As TreeNode)
        ' The node's Tag must hold a TreeInfo; only its patient key is recorded.
        Forced.Add(CType(node.Tag, TreeInfo).PatientKey)
    End Sub
End Class

Public Class WindowTests
    Implements IDisposable

    ''' <summary>
    ''' Field initialisers run in declaration order, so the registry is emptied before TestMain is
    ''' built. xUnit makes a new instance per test, so each test gets a fresh sandbox, folder and
    ''' window.
    ''' </summary>
    Private ReadOnly reg As New RegistrySandbox
    ''' <summary>
    ''' A unique temporary folder for submission files; it exists only if the code under test
    ''' creates it.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
    Private ReadOnly main As New TestMain

    ''' <summary>
    ''' The SVToolMain settings are shared, so each test sets them again here rather than depending
    ''' on values left by another test.
    ''' </summary>
    Public Sub New()
        main.Show()
        SVToolMain.ServerName = PracticeDb()
        SVToolMain.ReportsDB = "Reports"
        SVToolMain.PracticeCode = "P123"
        SVToolMain.PracticeName = "Test Practice"
        SVToolMain.SubmissionDir = folder
        SVToolMain.PracticeSize = 6000
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The window closes before the registry is restored, so any registry writes it makes while
        ' closing land in the sandbox key and are deleted with it.
        main.Close()
        reg.Dispose()
        ' The recursive delete also removes any XML files written by the export tests.
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Audits 1 to 31 October 2026 through the main run button and returns the windows the run
    ''' opened.
    ''' </summary>
    Private Function RunOctober() As List(Of String)
        main.DTPStart.Value = #10/1/2026#
        main.DTPEnd.Value = #10/31/2026#
        Return RunAndWait(main, Sub() main.RunSplitButton.PerformButtonClick())
    End Function

    Private Function Claims() As String
        ' Column 1 holds the surname. The names are sorted so the result does not depend on grid
        ' order, for example "Brown,Lang,Moss,Todd,Wilson".
        Return String.Join(",", main.ExportDataGridView.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).OrderBy(Function(s) s))
    End Function

    <Fact>
    Public Sub OpensWithEveryMenuAndTheServiceInTheRunMenus()
        ' Menu texts have their ampersand access-key markers stripped before comparing.
        Assert.Equal({"File", "View", "Run", "Reports", "Actions", "Help"}, main.MainMenu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text.Replace("&", "")).ToArray)
        Assert.Equal(34, main.treeImageList.Images.Count)
        Assert.Contains(main.Service.RunMenu, main.RunMenu.DropDownItems.Cast(Of ToolStripItem))
        Assert.Contains(main.Service.RunButton, main.RunSplitButton.DropDownItems.Cast(Of ToolStripItem))
    End Sub

    <Fact>
    Public Sub RunFillsTheResultTabAndTheExportTabAndCountsRestartEachRun()
        RunOctober()
        ' ALC13 is private and ALC14's BI is after the audit end; ALC09 was deducted after the audit start.
        Assert.Equal("Brown,Lang,Moss,Todd,Wilson", Claims())
        Assert.IsType(Of DataGridViewButtonColumn)(main.ExportDataGridView.Columns(0))
        Assert.Equal({"Surname", "Forename", "Service"}, Enumerable.Range(1, 3).Select(Function(i) main.ExportDataGridView.Columns(i).DataPropertyName).ToArray)
        Dim tab As TabPage = main.TabControlServices.TabPages("Test BI")
        Assert.Equal(5, Dialogs.AllControls(tab).OfType(Of TreeView).Single.Nodes.Count)
        Assert.Contains(Dialogs.AllControls(tab).OfType(Of Label), Function(l) l.Text = "Number of claims: 5")
        ' The scripts the service asked for come with the patient's Read codes.
        Assert.Contains(main.Service.LastReadcodes.Rows.Cast(Of DataRow), Function(r) CStr(r("Source")) = "Read code")
        ' A second run must not add another "Test BI" tab or report menu item, and the summary
        ' must show this run's 5 passes rather than a running total of 10.
        RunOctober()
        Assert.Equal(1, main.TabControlServices.TabPages.Cast(Of TabPage).Count(Function(t) t.Text = "Test BI"))
        Assert.Equal(1, main.ReportsMenu.DropDownItems.Count)
        Dim summary As DataRow = main.RcData.Tables("Summary").Rows.Cast(Of DataRow).Single
        ' 150 is 5 passes times the 30 per claim set in TestBIService.
        Assert.Equal({"Test BI", "5", "150"}, {CStr(summary("Service")), CStr(summary("Passes")), CDec(summary("Amount")).ToString("0")})
    End Sub

    <Fact>
    Public Sub MonthItemsRunTheSubmissionMonthAndTheRangeTheLastFinancialYear()
        ' The button text names the month, and the assert below expects the run to cover that
        ' whole month.
        main.btnRunOct.Text = "Run for October 2026"
        RunAndWait(main, Sub() main.btnRunOct.PerformClick())
        Assert.Equal({#10/1/2026#, #10/31/2026#}, {SVToolMain.AuditStart, SVToolMain.AuditEnd})
        Assert.True(SVToolMain.submissionAudit)
        SVToolMain.LaunchEOY = False
        RunAndWait(main, Sub() main.rangeSplitButton.PerformButtonClick())
        ' The last complete financial year runs from 1 April to 31 March. For example, in June
        ' 2026 endYear is 2026, giving 1 April 2025 to 31 March 2026; in February 2026 endYear is
        ' 2025.
        Dim endYear As Integer = If(Now.Month >= 4, Now.Year, Now.Year - 1)
        Assert.Equal({New Date(endYear - 1, 4, 1), New Date(endYear, 3, 31)}, {SVToolMain.AuditStart, SVToolMain.AuditEnd})
        Assert.False(SVToolMain.submissionAudit Or SVToolMain.YearEndAudit)
    End Sub

    <Fact>
    Public Sub RemovedClaimsStayOutOfTheExport()
        RunOctober()
        ' The grid's click handler is private, so it is fetched by reflection and invoked as a
        ' click on row 0, column 0, which is the button column.
        Dim cellClick = GetType(SVToolMain).GetMethod("ExportDataGridView_CellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim seen = Dialogs.Answering(Sub() cellClick.Invoke(main, {main.ExportDataGridView, New DataGridViewCellEventArgs(0, 0)}))
        Assert.Contains("Remove claim?", seen(0))
        Assert.Equal(4, main.ExportDataGridView.Rows.Count)
        ' Takes the text after "Patient: " up to the next comma as the removed surname.
        Dim removed As String = seen(0).Split({"Patient: "}, StringSplitOptions.None)(1).Split(","c)(0)
        Assert.DoesNotContain(removed, Claims())
        ' popSubmit runs before createXML; the export must hold four Submit nodes, one per
        ' remaining claim.
        main.popSubmit()
        Dim file As String = main.createXML(True)
        Assert.Equal(Path.Combine(folder, "P123_Oct_26.xml"), file.Replace("\", "/"))
        Dim xml As New Xml.XmlDocument
        xml.Load(file)
        Assert.Equal(4, xml.SelectNodes("/root//Submit").Count)
        ' A second export for the same month gets a "_1" suffix rather than replacing the first
        ' file.
        Assert.EndsWith("P123_Oct_26_1.xml", main.createXML(True))
    End Sub

    <Fact>
    Public Sub EndOfYearReportShowsTheSummaryWithItsParameters()
        RunOctober()
        main.TabControlServices.SelectedTab = main.TabPageExport
        main.btnEndOfYearRep.PerformClick()
        Dim report As Reports = Application.OpenForms.OfType(Of Reports).Last
        ' The viewer's single text box holds the report text. The report form is closed before the
        ' asserts, so a failing assert does not leave it open.
        Dim shown As String = Dialogs.AllControls(report.CrystalReportViewer1).OfType(Of TextBox).Single.Text
        report.Close()
        For Each expected As String In {"AuditSummary", "End of Year Audit", "6000", "Test Practice", "P123", "Financial year 26/26", "Test BI"}
            Assert.Contains(expected, shown)
        Next
    End Sub

    <Fact>
    Public Sub MenuHandlersDoTheirJobs()
        ' The About text must include the version set in ConfigureAvailableServices.
        Assert.Contains("Version 2.4.17", Dialogs.Answering(Sub() main.AboutToolStripMenuItem.PerformClick())(0))
        Dim latest As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".txt")
        ' A local update file holding a comment line and then the version. UpdateURL becomes its
        ' file URI, so no network is involved.
        File.WriteAllText(latest, "# latest" & vbLf & "2.5.0" & vbLf)
        SVToolMain.UpdateURL = New Uri(latest).AbsoluteUri
        Dim seen = Dialogs.Answering(Sub()
                                         main.CheckForUpdatesToolStripMenuItem.PerformClick()
                                         ' First waits for the download worker to finish, then
                                         ' pumps for about half a second (50 × 10 ms) so its
                                         ' completion message can appear.
                                         While main.DownloadBackgroundWorker.IsBusy
                                             Application.DoEvents()
                                         End While
                                         For i As Integer = 1 To 50
                                             Application.DoEvents()
                                             Threading.Thread.Sleep(10)
                                         Next
                                     End Sub)
        File.Delete(latest)
        Assert.Contains("Version 2.5.0 is available", seen(0))
        Assert.Contains("Clinical system: PracticeSys 2.1", Dialogs.Answering(Sub() main.ImportDebugMenu.PerformClick())(0))
        Dim opened As Boolean = False
        ' The callback receives each form that opens; it records whether the form is the settings
        ' window and closes it.
        Dialogs.Answering(Sub() main.SettingsToolStripMI.PerformClick(), Function(f)
                                                                            opened = TypeOf f Is settings
                                                                            f.Close()
                                                                            Return True
                                                                        End Function)
        Assert.True(opened)
        ' One click hides the status panel.
        main.ShowStatusBarToolStripMI.PerformClick()
        Assert.False(main.PanelStatus.Visible)
        main.gotoSubmitToolStripMenuItem.PerformClick()
        Assert.Same(main.TabPageExport, main.TabControlServices.SelectedTab)
    End Sub

    <Fact>
    Public Sub SelectedPatientGoesToTheDebuggerAndToCreateClaim()
        RunOctober()
        Dim tree As TreeView = Dialogs.AllControls(main.TabControlServices.TabPages("Test BI")).OfType(Of TreeView).Single
        main.TabControlServices.SelectedTab = main.TabControlServices.TabPages("Test BI")
        ' Node 0 belongs to patient ALC01, which both menu actions must receive.
        tree.SelectedNode = tree.Nodes(0)
        main.PatientDebuggerToolStripMenuItem.PerformClick()
        main.menuCreateClaim.PerformClick()
        Assert.Equal({"ALC01"}, main.Debugged.ToArray)
        Assert.Equal({"ALC01"}, main.Forced.ToArray)
        ' Force all failing claims takes every node that allows a forced claim.
        CType(tree.Nodes(1).Tag, TreeInfo).AllowForceClaim = True
        main.menuAllFails.PerformClick()
        Assert.Equal({"ALC01", CType(tree.Nodes(1).Tag, TreeInfo).PatientKey}, main.Forced.ToArray)
    End Sub

    <Fact>
    Public Sub NodeMenuFollowsWhatTheNodeAllows()
        RunOctober()
        ' The items depend on AllowDebug, AllowForceClaim and the shared EnableEmailForcedClaims
        ' flag, checked here in two combinations.
        Dim info As New TreeInfo With {.PatientKey = "ALC02", .AllowDebug = True, .AllowForceClaim = True}
        Dim node As New TreeNode("Wilson") With {.Tag = info}
        SVToolMain.EnableEmailForcedClaims = False
        Assert.Equal({"Debug patient", "Force claim"}, main.Service.NodeMenu(node).Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray)
        SVToolMain.EnableEmailForcedClaims = True
        info.AllowDebug = False
        Dim menu = main.Service.NodeMenu(node)
        Assert.Equal({"Force claim", "Email forced claim"}, menu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray)
        ' Item 0 is Force claim, which must reach forceClaim with ALC02.
        menu.Items(0).PerformClick()
        Assert.Equal({"ALC02"}, main.Forced.ToArray)
        ' A node with no TreeInfo tag gets an empty menu.
        Assert.Empty(main.Service.NodeMenu(New TreeNode("Claims")).Items)
    End Sub

    <Fact>
    Public Sub FailuresGoToShowErrors()
        ' A file that does not exist, so the connection fails and the run records the error.
        SVToolMain.ServerName = Path.Combine(folder, "missing.sql")
        RunOctober()
        Assert.True(main.ShowErrors.Enabled)
        Assert.Contains(SVToolMain.queryErrorTables, Function(m) m.StartsWith("Connection: "))
        main.ShowErrors.PerformClick()
        ' The errors window is taken to be the last form opened.
        Dim window As Form = Application.OpenForms.Cast(Of Form).Last
        ' The connection message sits at the first child of the first node.
        Assert.StartsWith("Connection: ", Dialogs.AllControls(window).OfType(Of TreeView).Single.Nodes(0).Nodes(0).Text)
        window.Close()
    End Sub
End Class
