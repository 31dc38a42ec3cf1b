''' <summary>
''' The drug misuse service and the BBV file on stubs/practice.sql (its Drug misuse and Blood-borne
''' virus sections), audited for October 2026 through the main window.
''' </summary>
Public Class DrugMisuseTests

    ''' <summary>
    ''' A new main window as modules reach it (this thread's default instance), after its Run for
    ''' October 2026 item has run the audit.
    ''' </summary>
    Private Shared Function AuditOctober() As MidelixMain
        ' Climbs from the test binaries' folder one parent at a time until a folder holds
        ' stubs/practice.sql, so the stub is found from whichever output folder the tests run in.
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(dir.FullName, "stubs", "practice.sql"))
            dir = dir.Parent
        End While
        ' The stub's path stands as the server name. The submission folder is a new GUID-named
        ' temporary path on every call, so each audit writes its files where no earlier test
        ' wrote.
        SVToolMain.ServerName = Path.Combine(dir.FullName, "stubs", "practice.sql")
        SVToolMain.ReportsDB = "Reporting"
        SVToolMain.PracticeCode = "P1"
        SVToolMain.SubmissionDir = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        ' A new window, so the services that run are its own.
        Midelix.My.MyProject.Forms.MidelixMain = Nothing
        ' Reading the default-instance property right after setting it to Nothing makes My.Forms
        ' build a new MidelixMain.
        Dim main As MidelixMain = Midelix.My.MyProject.Forms.MidelixMain
        ' Gives the run button the October 2026 label that every expectation in these tests is
        ' written against.
        main.btnRunOct.Text = "Run for October 2026"
        ' The worker reports its completion to this thread, as it does to the running program's.
        If Not TypeOf Threading.SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then
            Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        End If
        ' The DoEvents loop pumps this thread so the worker's posted completion can run. It ends
        ' when the worker is idle or after 60 seconds, and the window is returned in either case.
        Dialogs.Answering(Sub()
                              main.btnRunOct.PerformClick()
                              Dim until As Date = Now.AddSeconds(60)
                              While main.MainBackgroundWorker.IsBusy And Now < until
                                  Application.DoEvents()
                              End While
                          End Sub)
        Return main
    End Function

    Private Shared Function Service() As lo_DrugMisuse
        ' Single throws unless the shared service list holds exactly one drug misuse service,
        ' which is one reason each audit starts from a new window.
        Return SVToolMain.EnhancedServices.OfType(Of lo_DrugMisuse).Single
    End Function

    Private Shared Function Tree(ByVal main As MidelixMain) As TreeView
        ' The tab is looked up by its key, and Single requires exactly one TreeView placed
        ' directly on it.
        Return main.TabControlServices.TabPages("DrugMisuse").Controls.OfType(Of TreeView).Single
    End Function

    Private Shared Function Texts(ByVal nodes As TreeNodeCollection) As List(Of String)
        ' Flattens the nodes depth-first, with each node's text before its children's. For
        ' example, a root A with children B and C gives A, B, C.
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n.Text}.Concat(Texts(n.Nodes))).ToList
    End Function

    <Fact>
    Public Sub Audit_ShowsTabSummaryAndClaims()
        Dim main As MidelixMain = AuditOctober()
        Dim groups As TreeNodeCollection = Tree(main).Nodes
        ' Assert.Equal on sequences checks order, so the group order and the order of patients
        ' inside each group are both part of what is tested.
        Assert.Equal({"Passing patients", "Failing patients"}, groups.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal({"Baird, Lisa (25/06/1990)", "Craig, Nicola (14/05/1987)", "Wallace, Mark (31/10/1985)", "Young, Kevin (12/03/1985)"}, _
                     groups(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal({"Dunn, Karen (17/07/1988)", "Nairn, Scott (04/11/1982)", "Stewart, Paul (01/01/1991)"}, _
                     groups(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' A failing patient may be force-claimed; its unmet claim criteria carry the cross.
        Dim karen As TreeNode = groups(1).Nodes(0)
        ' The Tag must hold a TreeInfo, or the cast throws before the assertion.
        Assert.True(CType(karen.Tag, TreeInfo).AllowForceClaim)
        ' Only the children with the cross icon are compared, so the criteria this patient met are
        ' ignored here.
        Assert.Equal({"Removed from the drug misuse register on 20/10/2026"}, _
                     karen.Nodes.Cast(Of TreeNode).Where(Function(n) n.ImageIndex = TreeIcon.Cross).Select(Function(n) n.Text))

        Dim summary As List(Of String) = Dialogs.AllControls(main.TabControlServices.TabPages("DrugMisuse")).OfType(Of Label).Select(Function(l) l.Text).ToList
        Assert.Contains("Number of patients on the register: 6", summary)
        Assert.Contains("Number of claims: 4", summary)
        ' The summary's lines are joined with "|" so that all eleven values compare as one string.
        ' Its first value, 6, and its third, 4, agree with the two labels above.
        Assert.Equal("6|1|4|2|1|1|1|1|1|1|1", Service.SummaryData.Replace(vbNewLine, "|"))

        ' The rows are filtered to this service and sorted by PatientKey, so the joined string
        ' does not depend on the order in which claims were added.
        Dim claims As String = String.Join(";", main.RcData.Tables("Claims").Select("Service = 'Drug Misuse'", "PatientKey").Select(Function(r) _
            r("PatientKey") & " " & CDate(r("Date")).ToString("yyyy-MM-dd") & " " & CDec(r("TotalAmount"))))
        Assert.Equal("DRG01 2026-10-01 50;DRG02 2026-10-31 50;DRG07 2026-10-15 50;DRG08 2026-10-20 50", claims)
    End Sub

    <Fact>
    Public Sub DebugWindow_ExplainsWhyAPatientFails()
        Dim main As MidelixMain = AuditOctober()
        ' Takes from the failing group (index 1) the one node whose text starts with that surname.
        Dim scott As TreeNode = Tree(main).Nodes(1).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text.StartsWith("Nairn"))
        main.DebugPatientLocal(CType(scott.Tag, TreeInfo))
        Assert.True(SVToolMain.debugViewed)
        ' Last picks the newest debugger window, in case an earlier one is still open.
        Dim window As Form = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Patient debugger - DrugMisuse")
        ' The texts are gathered before Close, while the window's tree still exists.
        Dim lines As List(Of String) = Texts(window.Controls.OfType(Of TreeView).Single.Nodes)
        window.Close()
        ' Only the first line's position is fixed: the trigger. The other lines are checked with
        ' Contains, so their order is not asserted.
        Assert.Equal("Trigger 9k5.. on 01/07/2025", lines(0))
        Assert.Contains("Management plan or review: Not met", lines)
        Assert.Contains("30/09/2026 9k5R. [Read code]: Recorded outwith the audit period", lines)
        Assert.Contains("SMR: Passed", lines)
        Assert.Contains("31/10/2026 9k5S. [Read code]: Recorded in the audit period", lines)
    End Sub

    <Fact>
    Public Sub PassRules_HoldAtTheEdgesOfTheAuditPeriod()
        Dim main As MidelixMain = AuditOctober()
        Dim table As DataTable = main.AuditDataSet.DrugMisusePatients
        ' Rows.Find relies on PatientKey being the table's primary key. It returns Nothing for an
        ' absent key, which the DRG06 check depends on.
        Dim row As Func(Of String, DataRow) = Function(key) table.Rows.Find(key)

        ' The first and the last day count; the day before and the day after do not.
        Assert.True(CBool(row("DRG01")("Pass")))
        Assert.True(CBool(row("DRG01")("Pass_Toxicology")))
        ' The expected value is a Short (1S), so this also checks that the column holds Int16; a
        ' boxed Integer 1 would not be equal.
        Assert.Equal(1S, row("DRG01")("Appointments"))
        Assert.True(CBool(row("DRG02")("Pass")))
        Assert.True(CBool(row("DRG02")("Pass_Toxicology")))
        Assert.Equal(0S, row("DRG02")("Appointments"))
        ' SMR is DBNull here, yet the patient still passes, so a missing SMR does not fail this
        ' row.
        Assert.True(IsDBNull(row("DRG02")("SMR")))
        Assert.Equal("1", row("DRG02")("Script_Diazepam_Freq"))
        Assert.False(CBool(row("DRG03")("Pass")))
        Assert.False(CBool(row("DRG03")("Pass_Toxicology")))
        ' A toxicology dated the day before the start is still stored, but it does not count
        ' toward Pass_Toxicology.
        Assert.Equal(#9/30/2026#, row("DRG03")("Toxicology"))
        Assert.True(CBool(row("DRG03")("Pass_SMR")))

        ' Latest entry wins; the dose is the number in the drug name.
        Assert.Equal(5D, row("DRG01")("Script_Methadone_Dose"))
        Assert.Equal("2", row("DRG01")("Script_Methadone_Freq"))
        Assert.Equal(5D, row("DRG02")("Script_Diazepam_Dose"))
        Assert.Equal("Buprenorphine 8mg sublingual tablets", row("DRG03")("Script_Other_Name"))

        ' The register: removed in the period fails, removed before is left out, back on it counts;
        ' a patient deducted before the period is dropped.
        Assert.False(CBool(row("DRG04")("OnRegister")))
        ' A patient removed during the period stays Included but fails.
        Assert.True(CBool(row("DRG04")("Included")))
        Assert.False(CBool(row("DRG04")("Pass")))
        Assert.False(CBool(row("DRG05")("Included")))
        Assert.True(CBool(row("DRG08")("OnRegister")))
        ' The patient deducted before the period has no row at all, not an excluded one.
        Assert.Null(row("DRG06"))

        Assert.True(CBool(row("DRG07")("BBV_Pass_Chronic_Review")))
        Assert.Equal("Hepatology clinic", row("DRG07")("BBV_Treat_SuppTxt"))
        Assert.Equal(12D, row("DRG07")("Christo_Score"))
    End Sub

    <Fact>
    Public Sub Export_WritesTheXmlAndTheEncodedCopyForEmail()
        Dim main As MidelixMain = AuditOctober()
        ' The handler is handed each window that opens. It clicks the one whose Button reads Save
        ' once "&" is stripped, so a mnemonic "&Save" still matches.
        Dialogs.Answering(Sub() main.exportSubmissionFile(), Function(f)
                                                                  Dialogs.AllControls(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                                                  Return True
                                                              End Function)
        ' The name is built from the practice code, the service and the audit month: P1,
        ' DrugMisuse, Oct26.
        Dim xml As String = Path.Combine(SVToolMain.SubmissionDir, "P1_DrugMisuse_Oct26.xml")
        Dim written As New DataSet
        written.ReadXml(xml)
        ' The written file holds 8 rows, more than the 6 counted on the register.
        Assert.Equal(8, written.Tables("DrugMisusePatients").Rows.Count)

        ' The export already wrote _Oct26.xml, so this call's files carry _1. The .talrivik path
        ' is returned, and its .xml twin, found by ChangeExtension, is the plain copy.
        Dim encoded As String = Service.CreateXML(True, True)
        Assert.Equal(Path.Combine(SVToolMain.SubmissionDir, "P1_DrugMisuse_Oct26_1.talrivik"), encoded)
        ' Applying SimpleCrypt to the encoded file's text must give back the plain XML's text
        ' exactly.
        Assert.Equal(File.ReadAllText(Path.ChangeExtension(encoded, ".xml")), SVToolMain.SimpleCrypt(File.ReadAllText(encoded)))
    End Sub

    <Fact>
    Public Sub RunBBVaudit_FillsBBVAndWritesItsFile()
        Dim main As MidelixMain = AuditOctober()
        ' Called as a shared member with no window passed; it returns the path of the file it
        ' wrote.
        Dim file As String = lo_bbv_activity.RunBBVaudit()
        Assert.Equal(Path.Combine(SVToolMain.SubmissionDir, "P1_BBV_Oct26.xml"), file)
        ' BBV holds 9 rows, including a BBV01 key that is not one of the DRG patients.
        Assert.Equal(9, main.BBV.Rows.Count)
        Dim mark As DataRow = main.BBV.Select("PatientKey = 'DRG07'").Single
        Assert.Equal("41", mark("Age"))
        ' The clinician code is stored encoded, so the expected value is encoded the same way
        ' before comparing.
        Assert.Equal(SVToolMain.SimpleCrypt("ZZ8 4AA"), mark("SeenByClinicianCode"))
        Assert.Equal("4J3R.", mark("HepC_Code"))
        Assert.Equal(#11/5/2025#, mark("HepC_Date"))
        Assert.Equal(850000D, mark("HepC_Value"))
        Assert.Equal("43C3.", mark("HIV_Code"))
        Dim paul As DataRow = main.BBV.Select("PatientKey = 'BBV01'").Single
        Assert.Equal("43hN.", paul("HepB_Code"))
        Assert.Equal(#9/1/2025#, paul("HepB_Date"))
        ' A missing HIV code is stored as an empty string, not DBNull.
        Assert.Equal("", paul("HIV_Code"))
        Dim written As New DataSet
        written.ReadXml(file)
        Assert.Equal(9, written.Tables("BBVpatients").Rows.Count)
    End Sub

    <Fact>
    Public Sub FillPatients_TakesTheFilteredTriggersAndInIncidentModeThoseOfThePeriod()
        ' Each trigger string is split on spaces into key, read code and date. The date fills both
        ' date columns.
        Dim rcdata As New JaltaDor.RCData
        ' The register in and before the period, and another code in it.
        For Each trigger As String In {"P1 9k5.. 2026-10-10", "P2 9k5.. 2026-09-10", "P3 1T10. 2026-10-12"}
            Dim part() As String = trigger.Split(" "c)
            rcdata.Tables("Triggers").Rows.Add(part(0), "", "Surname", "Forename", #1/1/1980#, "G1", Nothing, "G1", part(1), "E1", CDate(part(2)), CDate(part(2)), "", "M", Nothing, False)
        Next
        Dim bbv As New AuditData.BBVpatientsDataTable
        ' Set directly because no window run has set the audit period for this shared module.
        lo_bbv_activity.AuditStartl = #10/1/2026#
        lo_bbv_activity.AuditEndl = #10/31/2026#

        ' Outside incident mode, every row matching the filter is taken whatever its date, so P1
        ' and P2 are included but P3 (another code) is not.
        lo_bbv_activity.FillPatients(bbv, "Readcode = '9k5..'", rcdata, False, Nothing)
        Assert.Equal({"P1", "P2"}, bbv.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("PatientKey"))).ToArray)
        ' The same table is passed again, and afterwards it holds only P1. The call therefore
        ' replaces the earlier rows rather than appending to them, and keeps only triggers dated
        ' inside the period.
        lo_bbv_activity.FillPatients(bbv, "Readcode = '9k5..'", rcdata, True, Nothing)
        Assert.Equal("P1", CStr(Assert.Single(bbv.Rows.Cast(Of DataRow))("PatientKey")))
    End Sub
End Class
