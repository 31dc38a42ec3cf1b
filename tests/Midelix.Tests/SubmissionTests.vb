''' <summary>
''' A practice making its monthly submission: a fresh main window (this thread's default instance,
''' which the activity modules read) with an empty registry, the settings of a practice whose
''' submission folder is a temporary one, and the October 2026 audit of stubs/practice.sql.
''' </summary>
Friend Class Practice
    Implements IDisposable
    ''' <summary>
    ''' Kept for the object's lifetime and disposed in Dispose after the forms have closed.
    ''' </summary>
    Private ReadOnly reg As New RegistrySandbox
    ''' <summary>
    ''' A new GUID-named folder for each practice, deleted with everything under it in Dispose.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
    Public ReadOnly Main As MidelixMain

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Midelix.My.MyProject.Forms.MidelixMain = Nothing ' so the shared service list is this window's
        Main = Midelix.My.MyProject.Forms.MidelixMain
        Main.Show() ' Load reads the registry, so the settings follow
        SVToolMain.ServerName = PracticeDb()
        SVToolMain.ReportsDB = "Reports"
        SVToolMain.PracticeCode = "P123"
        SVToolMain.PracticeName = "Hill Surgery"
        ' The submission folder sits under Folder, so Files finds the submission files and Dispose
        ' deletes them along with everything else.
        SVToolMain.SubmissionDir = Path.Combine(Folder, "subs")
        SVToolMain.CHP = "Test"
        SVToolMain.UserEmail = "practice@gp.example"
        ' SMTP is chosen with no port, so the server is left blank until a test passes one.
        UseMail(False, True)
        Main.btnRunOct.Text = "Run for October 2026"
        ' The October audit finishes before the constructor returns, so every test begins from an
        ' audited window.
        RunAndWait(Main, Sub() Main.btnRunOct.PerformClick())
    End Sub

    ''' <summary>Outlook, or SMTP to the server on this machine at port (none when 0).</summary>
    Public Sub UseMail(outlook As Boolean, smtp As Boolean, Optional port As Integer = 0)
        SVToolMain.UseOutlook = outlook
        SVToolMain.UseSMTPmail = smtp
        SVToolMain.UseDefaultMail = False
        ' A port of 0 leaves both the server and the port as empty strings, which is the state the
        ' settings refusal test relies on.
        SVToolMain.MailServer = If(port = 0, "", "127.0.0.1")
        SVToolMain.MailPort = If(port = 0, "", port.ToString)
    End Sub

    ''' <summary>Clicks a button of the export tab, which the user opens first; returns the windows it opened.</summary>
    Public Function Press(button As Button, Optional handler As Func(Of Form, Boolean) = Nothing) As List(Of String)
        ' The export tab is selected first, as a user would do. Answering gives back the texts of
        ' the windows that the click opened.
        Main.TabControlServices.SelectedTab = Main.TabPageExport
        Return Answering(Sub() button.PerformClick(), handler)
    End Function

    ''' <summary>The files written under the folder (the submission file's folder is joined with "\").</summary>
    Public Function Files(pattern As String) As String()
        ' AllDirectories reaches the submission subfolder as well as Folder itself.
        Return Directory.GetFiles(Folder, pattern, SearchOption.AllDirectories)
    End Function

    Public Function Xml(nameEnd As String) As Xml.XmlDocument
        Dim document As New Xml.XmlDocument
        ' Assert.Single fails when no file, or more than one, ends with the name. The pattern has
        ' no wildcard after the name, so a later "_1" copy does not match. Using closes the stream
        ' so Dispose can delete the file.
        Using stream = File.OpenRead(Assert.Single(Files("*" & nameEnd)))
            document.Load(stream)
        End Using
        Return document
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the list first, because closing a form removes it from OpenForms during
        ' the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        reg.Dispose()
        ' Deleted recursively and last, after the windows are closed and the registry is restored.
        Directory.Delete(Folder, True)
    End Sub
End Class

Public Class SubmissionTests
    Private Shared Function Values(xml As Xml.XmlDocument, path As String) As List(Of String)
        ' Returns the inner text of every node the XPath selects, in document order.
        Return xml.SelectNodes(path).Cast(Of Xml.XmlNode).Select(Function(n) n.InnerText).ToList
    End Function

    ''' <summary>Clicks the window's button of that text (a file dialog's Save); False when it has none.</summary>
    Private Shared Function Click(window As Form, text As String) As Boolean
        ' "&" is stripped before comparing, so a button captioned with a mnemonic still matches.
        Dim button = AllControls(window).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = text)
        If button Is Nothing Then Return False
        button.PerformClick()
        Return True
    End Function

    <Fact>
    Public Sub ExportWritesTheClaimsLeftInTheGridAndTheDrugMisuseFile()
        Using p As New Practice
            Dim grid = p.Main.ExportDataGridView
            ' The row count and the first claim's details are read before the removal so they can
            ' be compared with the result.
            Dim claims = grid.Rows.Count
            Dim claim = CType(grid.Rows(0).DataBoundItem, DataRowView)
            Dim patient = claim("Surname") & ", " & claim("Forename"), service = claim("Service").ToString, chi = claim("CHINumber").ToString
            p.Main.TabControlServices.SelectedTab = p.Main.TabPageExport
            ' OnCellClick is protected, so it is invoked through reflection with cell (0, 0) to
            ' imitate a click on the first row. Answering records the confirmation question this
            ' raises.
            Dim asked = Answering(Sub() grid.GetType.GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, 0)}))
            Assert.Equal("Remove claim?" & vbNewLine & "Patient: " & patient & vbNewLine & "Service: " & service &
                         vbNewLine & vbNewLine & "The above claim will be removed from your submission, Continue?", Assert.Single(asked))
            ' One row fewer shows that the removal went ahead after the question.
            Assert.Equal(claims - 1, grid.Rows.Count)

            p.Press(p.Main.btnExport, Function(d) Click(d, "Save"))

            Dim xml = p.Xml("P123_Submission_Oct26.xml")
            ' The children of SubmissionDetails appear in this order: practice code, period start,
            ' period end and user email.
            Assert.Equal({"P123", "2026-10-01", "2026-10-31", "practice@gp.example"}, Values(xml, "/root/SubmissionDetails/*"))
            Dim chis = Values(xml, "/root/Claims/Claim/CHINumber")
            Assert.Equal(claims - 1, chis.Count)
            ' The removed claim's CHI number must not appear in the written file.
            Assert.DoesNotContain(chi, chis)
            Assert.Contains("Brief Intervention", Values(xml, "/root/Claims/Claim/Service"))
            Assert.NotEmpty(p.Xml("P123_DrugMisuse_Oct26.xml").DocumentElement.ChildNodes)
        End Using
    End Sub

    <Fact>
    Public Sub SubmitMailsTheCHPTheSubmissionAndActivityFilesOnceTheSettingsAreComplete()
        ' The three resources are disposed in reverse order when the block ends. The add-on key
        ' lives under the sandbox's registry path.
        Using p As New Practice, smtp As New SmtpListener, addon = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegistrySandbox.KeyPath & "\Addons\Test")
            Const refusal = "Please complete settings" & vbNewLine & "You must complete email settings and select your CHP before you can make your submission."
            ' Both a missing CHP and SMTP with no server give the same refusal, and no XML is
            ' written either time.
            SVToolMain.CHP = ""
            Assert.Equal(refusal, Assert.Single(p.Press(p.Main.btnSubmit)))
            SVToolMain.CHP = "Test"
            p.UseMail(False, True) ' SMTP without a server
            Assert.Equal(refusal, Assert.Single(p.Press(p.Main.btnSubmit)))
            Assert.Empty(p.Files("*.xml"))

            ' A priority add-on: a script that leaves a file behind
            Dim script = Path.Combine(p.Folder, "addon.sh"), marker = Path.Combine(p.Folder, "addon-ran")
            ' A POSIX shell script whose only effect is to create the marker file, written with LF
            ' line endings and made executable with chmod.
            File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
            Process.Start("chmod", "+x " & script).WaitForExit()
            addon.SetValue("Path", script)
            addon.SetValue("Priority", 1)
            p.UseMail(False, True, smtp.Port)

            ' Submitting with SMTP and a listening port is expected to send the mail.
            Dim seen = p.Press(p.Main.btnSubmit)

            ' The single message starts with a new line and ends with the path of the saved drug
            ' misuse file.
            Assert.StartsWith(vbNewLine & "Your submission was successfully sent, a copy of your submission file can be found at ", Assert.Single(seen))
            Assert.EndsWith(vbNewLine & "Your drug misuse submission was saved to " & Path.Combine(SVToolMain.SubmissionDir, "P123_DrugMisuse_Oct26.xml"), seen(0))
            Dim mail = Assert.Single(smtp.Messages)
            ' The recipient checked is the one for the CHP "Test" set in the constructor. The
            ' subject carries the practice's name and code.
            Assert.Contains("RCPT TO:<test.submissions@otherboard.example>", mail)
            Assert.Contains("Subject: TalriVik October Submission from Hill Surgery, Practice Number: P123", mail)
            ' Takes each MIME filename parameter, quoted or not. Only the part after the last "\"
            ' is kept, and an ordinal sort gives a fixed order.
            Dim attached = Text.RegularExpressions.Regex.Matches(mail, "filename=""?([^"";\r\n]+)").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value)
            Assert.Equal({"P123_BBV_Oct26.xml", "P123_BI_Oct26.xml", "P123_DrugMisuse_Oct26.talrivik", "P123_Submission_Oct26.xml"}, attached.Select(Function(a) a.Substring(a.LastIndexOf("\") + 1)).OrderBy(Function(a) a, StringComparer.Ordinal))
            ' No encoded copy is left in the submission folder after sending.
            Assert.Empty(Directory.GetFiles(SVToolMain.SubmissionDir, "*.talrivik"))
            Dim waited = 0
            ' The add-on may finish after the submit returns, so the marker is polled every 100 ms
            ' for at most 51 waits, about 5 seconds.
            Do Until File.Exists(marker) OrElse waited > 50
                Threading.Thread.Sleep(100)
                waited += 1
            Loop
            Assert.True(File.Exists(marker))

            ' Through the mail program: the message and its attachments land in a folder
            Dim sentRoot = Path.Combine(p.Folder, "sent")
            ' The environment variable points the mail-program route at a folder. Finally clears
            ' it even if the submit throws.
            Environment.SetEnvironmentVariable("TALRIVIK_OUTLOOK_SENT", sentRoot)
            Try
                p.UseMail(True, False)
                seen = p.Press(p.Main.btnSubmit)
            Finally
                Environment.SetEnvironmentVariable("TALRIVIK_OUTLOOK_SENT", Nothing)
            End Try

            Assert.StartsWith(vbNewLine & "Your submission was successfully sent", Assert.Single(seen))
            Dim sent = Assert.Single(Directory.GetDirectories(sentRoot))
            Assert.StartsWith("To: test.submissions@otherboard.example", File.ReadAllText(Path.Combine(sent, "message.txt")))
            ' The first submission's files are still in the folder, so every attachment from this
            ' second send gains the suffix _1.
            Assert.Equal({"P123_BBV_Oct26_1.xml", "P123_BI_Oct26_1.xml", "P123_DrugMisuse_Oct26_1.talrivik", "P123_Submission_Oct26_1.xml", "message.txt"},
                         Directory.GetFiles(sent).Select(Function(f) f.Substring(f.LastIndexOfAny({"/"c, "\"c}) + 1)).OrderBy(Function(f) f, StringComparer.Ordinal))
            Assert.Empty(Directory.GetFiles(SVToolMain.SubmissionDir, "*.talrivik"))
        End Using
    End Sub

    <Fact>
    Public Sub SubmitAfterAnAlcoholBIOnlyAuditShowsThePlainMessageAndTheWindowStaysOpen()
        Using p As New Practice, smtp As New SmtpListener
            ' The period runs from October to mid-December, and the submission file is named for
            ' the end month, Dec26.
            p.Main.DTPStart.Value = #10/1/2026#
            p.Main.DTPEnd.Value = #12/15/2026#
            ' Runs only the Alcohol BI audit from the Run menu.
            RunAndWait(p.Main, Sub() p.Main.RunMenu.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Alcohol BI").PerformClick())
            p.UseMail(False, True, smtp.Port)

            Dim seen = p.Press(p.Main.btnSubmit)

            ' Only the submission file is named, with no drug misuse sentence after it.
            Assert.Equal(vbNewLine & "Your submission was successfully sent, a copy of your submission file can be found at " & SVToolMain.SubmissionDir & "\P123_Submission_Dec26.xml", Assert.Single(seen))
            Assert.Contains("P123_Submission_Dec26.xml", Assert.Single(smtp.Messages))
            Assert.Contains(p.Main, Application.OpenForms.Cast(Of Form))
        End Using
    End Sub

    <Fact>
    Public Sub RunBIauditWritesEachBriefInterventionOfTheAuditWithItsPostcodeEncoded()
        Using p As New Practice
            ' Called as a shared member; it returns the path of the BI file it wrote.
            Dim file = lo_bi_activity.RunBIaudit()

            Assert.Equal(Path.Combine(SVToolMain.SubmissionDir, "P123_BI_Oct26.xml"), file)
            ' Each postcode is decoded with SimpleCrypt before being joined with sex, age and
            ' date. The records are sorted so the file's order does not matter.
            Dim records = p.Xml("P123_BI_Oct26.xml").SelectNodes("/root/BriefIntervention").Cast(Of Xml.XmlNode).Select(
                Function(e) String.Join(" ", SVToolMain.SimpleCrypt(e("PostCode").InnerText), e("Sex").InnerText, e("Age").InnerText, e("BIDate").InnerText))
            ' ALC01, ALC02 (a failing BI counts too), ALC09 (deducted after the start), ALC10, ALC11; not ALC06 (BI in March) nor ALC14 (after the end)
            Assert.Equal({"ZZ1 1AA F 46 2026-10-05", "ZZ1 1AB M 51 2026-10-12", "ZZ4 2DD F 38 2026-10-03", "ZZ5 1EE M 62 2026-10-22", "ZZ5 2EE F 27 2026-10-28"}, records.OrderBy(Function(r) r))
            ' A second run writes a _1 file rather than overwriting the first.
            Assert.EndsWith("P123_BI_Oct26_1.xml", lo_bi_activity.RunBIaudit())

            ' When the database file is missing, the method returns an empty string.
            SVToolMain.ServerName = Path.Combine(p.Folder, "missing.sql")
            Assert.Equal("", lo_bi_activity.RunBIaudit())
        End Using
    End Sub

    <Fact>
    Public Sub CreateClaimAndForceClaimShowTheClaimFormAndPrintBlankClaimShowsItEmpty()
        Using p As New Practice
            Dim tab = p.Main.TabControlServices.TabPages("Alcohol BI")
            Dim tree = tab.Controls.OfType(Of TreeView).Single
            ' Across all groups, exactly one child node may be force-claimed; Single fails if
            ' there are none or several.
            Dim failing = tree.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).Single(Function(n) TypeOf n.Tag Is TreeInfo AndAlso CType(n.Tag, TreeInfo).AllowForceClaim)
            ' Reads the newest Reports window, whose viewer's first control is a TextBox, and
            ' drops its blank lines.
            Dim shown = Function() CType(Application.OpenForms.OfType(Of Reports).Last.CrystalReportViewer1.Controls(0), TextBox).Lines.Where(Function(l) l <> "")
            Dim expected = {"lo_ForcedClaim", "CHInumber: 2207751235", "ServiceName: Alcohol BI", "PracticeName: Hill Surgery", "Criteria: 12/10/2026 - Alcohol Brief Intervention"}

            p.Main.TabControlServices.SelectedTab = tab
            tree.SelectedNode = failing
            ' Create claim acts on the node selected in the tree.
            p.Main.menuCreateClaim.PerformClick()
            Assert.Equal(expected, shown())

            Dim service = SVToolMain.EnhancedServices.Single(Function(es) es.ServiceName = "Alcohol BI")
            ' The service's own node menu offers Force claim, which opens a second Reports window
            ' with the same claim.
            service.NodeMenu(failing).Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Force claim").PerformClick()
            Assert.Equal(2, Application.OpenForms.OfType(Of Reports).Count)
            Assert.Equal(expected, shown())

            p.Main.menuPrintBlankClaim.PerformClick()
            ' A blank claim shows the same labels with every value empty.
            Assert.Equal({"lo_ForcedClaim", "CHInumber: ", "ServiceName: ", "PracticeName: ", "Criteria: "}, shown())
        End Using
    End Sub
End Class
