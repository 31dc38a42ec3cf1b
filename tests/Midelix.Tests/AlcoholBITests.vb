''' <summary>The program's start and the Alcohol BI audit on stubs/practice.sql, driven through the window.</summary>
Public Class AlcoholBITests
    Implements IDisposable

    ''' <summary>
    ''' Declared before main, so the registry is emptied before MidelixMain is constructed.
    ''' </summary>
    Private ReadOnly reg As New RegistrySandbox
    Private ReadOnly main As New MidelixMain

    Public Sub New()
        main.Show()
        SVToolMain.ServerName = PracticeDb()
        SVToolMain.ReportsDB = "Reports"
        SVToolMain.PracticeCode = "P123"
        SVToolMain.PracticeName = "Test Practice"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' OpenForms is copied with ToList because closing a form removes it from the collection
        ' being walked. This also closes any report or dialog a test left open.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        reg.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the Alcohol BI service from the run split button's drop-down for the given dates and
    ''' returns the single tree view on its tab.
    ''' </summary>
    Private Function Audit(fromDate As Date, toDate As Date) As TreeView
        main.DTPStart.Value = fromDate
        main.DTPEnd.Value = toDate
        RunAndWait(main, Sub() main.RunSplitButton.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Run Alcohol BI").PerformClick())
        Return Dialogs.AllControls(main.TabControlServices.TabPages("Alcohol BI")).OfType(Of TreeView).Single
    End Function

    Private Function Row(key As String) As DataRow
        ' SingleOrDefault gives Nothing for a patient with no row, which the deducted-before-start
        ' check relies on.
        Return main.AuditDataSet.AlcoholBIPatients.Select("PatientKey = '" & key & "'").SingleOrDefault
    End Function

    Private Function Under(tree As TreeView, group As String) As String
        ' Joins each child's text up to its first comma, so a node "Brown, ..." gives "Brown".
        ' Single throws if the group appears zero times or more than once.
        Return String.Join(",", tree.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = group).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text.Split(","c)(0)))
    End Function

    Private Function ReportText() As String
        ' The most recently opened report form. It is closed once its text is read, so the next
        ' report is found the same way.
        Dim report As Reports = Application.OpenForms.OfType(Of Reports).Last
        Dim text As String = Dialogs.AllControls(report.CrystalReportViewer1).OfType(Of TextBox).Single.Text
        report.Close()
        Return text
    End Function

    <Fact>
    Public Sub StartsWithItsTitleVersionLogoMonthsAndServices()
        Assert.Equal("TalriVik SV Tool - Midelix", main.Text)
        Assert.Equal("VERSION" & vbNewLine & "2.04", main.LabelVersion.Text)
        Assert.NotNull(main.PictureBoxTrustLogo.Image)
        Dim months = main.rangeSplitButton.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList
        Assert.Equal(12, months.Count)
        ' Item 10 is the eleventh month. It names November of this year only in December; in March
        ' 2027, for example, it reads "Run for November 2026".
        Assert.Equal("Run for November " & If(Now.Month > 11, Now.Year, Now.Year - 1), months(10))
        Assert.Equal({"Alcohol BI", "DrugMisuse"}, main.RunMenu.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray)
    End Sub

    <Fact>
    Public Sub MonthlyAuditShowsItsTabSummaryIncomeAndClaims()
        main.btnRunOct.Text = "Run for October 2026"
        RunAndWait(main, Sub() main.btnRunOct.PerformClick())
        Dim tree As TreeView = Dialogs.AllControls(main.TabControlServices.TabPages("Alcohol BI")).OfType(Of TreeView).Single
        ' ALC02's BI fails, ALC13 is private and ALC14's BI is after the month.
        Assert.Equal("Brown,Lang,Moss,Todd,Wilson", Under(tree, "Brief Interventions"))
        Assert.Equal("Grant,Kerr,Mclean,Reid,Ross", Under(tree, "Screening Only and Follow-ups"))
        Dim labels = Dialogs.AllControls(main.TabControlServices.TabPages("Alcohol BI")).OfType(Of Label).Select(Function(l) l.Text).ToList
        ' Wilson is listed under Brief Interventions, yet the claim count is 4 and the export
        ' below lists four Brief Intervention names without Wilson.
        Assert.Contains("Number of claims: 4", labels)
        Assert.Contains("Income currently available for Brief Interventions: £120.00", labels)
        ' Column 3 holds the service and column 1 the surname; the names are sorted so grid order
        ' does not matter.
        Dim claims = main.ExportDataGridView.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(3).Value) = "Brief Intervention").Select(Function(r) CStr(r.Cells(1).Value)).OrderBy(Function(s) s)
        Assert.Equal({"Brown", "Lang", "Moss", "Todd"}, claims.ToArray)
    End Sub

    <Fact>
    Public Sub RangeAuditAndItsRules()
        ' Financial year 2025/26 is audited first, then October 2026 on the same window; Row reads
        ' the patient table as the latest run left it.
        Dim tree As TreeView = Audit(#4/1/2025#, #3/31/2026#)
        ' One BI claim per 12 months: ALC02's BI of 2025-12-10 passes here, its October 2026 one fails.
        Assert.Equal("Pass", Row("ALC02")("BI"))
        Assert.Equal("Pass", Row("ALC06")("BI"))
        ' Deducted before the audit start: dropped.
        Assert.Null(Row("ALC08"))
        Audit(#10/1/2026#, #10/31/2026#)
        Assert.Equal("Fail", Row("ALC02")("BI"))
        ' ALC02 did not consent to follow-up, while ALC01 did.
        Assert.False(CBool(Row("ALC02")("ConsentToFollowUp")))
        Assert.True(CBool(Row("ALC01")("ConsentToFollowUp")))
        ' A follow-up within a year after a BI.
        Assert.Equal("Pass", Row("ALC06")("FollowUp"))
        ' Deducted after the audit start: still audited.
        Assert.Equal("Pass", Row("ALC09")("BI"))
        ' A BI before the contract start does not count.
        Assert.Equal("-", Row("ALC07")("BI"))
    End Sub

    <Fact>
    Public Sub TwoFollowUpsInThePeriodBothShowUnderThePatient()
        Dim db As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".sql")
        ' A copy of the stub with one extra 9k1C. Read code event for ALC06 on 25 October 2026.
        ' ServerName points at the copy, which is deleted once the audit has run.
        File.WriteAllText(db, File.ReadAllText(PracticeDb()) & "INSERT INTO xv_readcodeevent VALUES ('ALC06', 'E0603', '9k1C.', '2026-10-25 00:00:00.000', '2026-10-25 00:00:00.000', NULL);")
        SVToolMain.ServerName = db
        Dim tree As TreeView = Audit(#10/1/2026#, #10/31/2026#)
        File.Delete(db)
        Dim ross As TreeNode = tree.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Screening Only and Follow-ups").Nodes.Cast(Of TreeNode).Single(Function(n) n.Text.StartsWith("Ross"))
        ' Both follow-ups must sit under Ross's one child node, in date order.
        Dim followUps As TreeNode = Assert.Single(ross.Nodes.Cast(Of TreeNode))
        Assert.Equal({"15/10/2026 Follow-Up", "25/10/2026 Follow-Up"}, followUps.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
    End Sub

    <Fact>
    Public Sub PaymentAndFollowUpReportsOpenWithTheirParametersAndRows()
        Audit(#10/1/2026#, #10/31/2026#)
        main.TabControlServices.SelectedTab = main.TabControlServices.TabPages("Alcohol BI")
        ' The buttons on the results tab, collected once and reused for both reports.
        Dim buttons = Dialogs.AllControls(main.TabControlServices.SelectedTab).OfType(Of Button).ToList
        buttons.Single(Function(b) b.Text = "Payment report").PerformClick()
        Dim payment As String = ReportText()
        For Each expected As String In {"lo_Alcohol_Payment_New", "BIPayment", "30", "Test Practice", "P123", "MonthlyAudit", "Brown"}
            Assert.Contains(expected, payment)
        Next
        Dim shown As New List(Of String)
        For index As Integer = 0 To 2
            ' Copied into a local declared inside the loop, so each callback sees its own index.
            Dim choice As Integer = index
            Dialogs.Answering(Sub() buttons.Single(Function(b) b.Text = "Follow-up report").PerformClick(),
                              Function(f)
                                  ' Choices 0, 1 and 2 pick the first, second and third radio
                                  ' button on the follow-up dialog.
                                  Dialogs.AllControls(f).OfType(Of RadioButton).ElementAt(choice).Checked = True
                                  Return False
                              End Function)
            ' The report for each choice is read and closed before the next one is opened.
            shown.Add(ReportText())
        Next
        ' Brown consented on the BI day, Wilson did not; both await a follow-up.
        Assert.True(shown(0).Contains("Brown") And shown(0).Contains("Wilson"))
        Assert.True(shown(1).Contains("Brown") And Not shown(1).Contains("Wilson"))
        Assert.True(shown(2).Contains("Wilson") And Not shown(2).Contains("Brown"))
    End Sub
End Class
