Imports Microsoft.Win32

''' <summary>
''' The tests that open the settings window first set SVToolMain.availableServices to a single
''' service through OneService. The service row they edit is then the first control in
''' FlowLayoutPanelServices.
''' </summary>
Public Class SettingsTests
    ''' <summary>One service, with a text setting of its own, as a board's ConfigureAvailableServices adds it.</summary>
    Private Shared Function OneService() As ServiceControls
        ' The check box and both menu items are set because the tests later read
        ' settingsChkBox.Checked and runSplitBtnItem.Visible.
        Dim service As New ServiceControls With {.serviceName = "Alcohol BI", .fullName = "Alcohol BI",
            .settingsChkBox = New CheckBox With {.Text = "Alcohol BI"},
            .runMenuItem = New ToolStripMenuItem, .runSplitBtnItem = New ToolStripMenuItem}
        ' Team defaults to "none". After saving, it is expected under a registry value named from
        ' the service and extra names, Alcohol BI_Team.
        service.AddExistingControl(New ServiceControls.ExtraControl With {.name = "Team", .HasValue = True, .defaultValue = "none", .control = New TextBox})
        ' Replacing the list outright keeps services from earlier tests from carrying over.
        SVToolMain.availableServices = New List(Of ServiceControls) From {service}
        Return service
    End Function

    <Fact>
    Public Sub OkSavesEverySettingWhichGetRegistryLoadsAndTheWindowShowsAgain()
        Using reg As New RegistrySandbox
            OneService()
            ' GetRegistry runs on the empty sandbox first, so the shared settings start from what
            ' it loads there.
            SVToolMain.GetRegistry()
            SVToolMain.CHPlist.addCHP("Test CHP", "chp@healthboard.example")
            SVToolMain.EnableReceiptEmail = True
            ' The keys are control names on the window and the values are what gets typed. The
            ' password has a < and a space to show that both survive SimpleCrypt and the registry.
            Dim typed As New Dictionary(Of String, String) From {
                {"txtBoxServer", "practice.sql"}, {"txtBoxReportsDB", "Reports"}, {"txtBoxPracticeName", "Hill Surgery"},
                {"txtBoxPracticeCode", "12345"}, {"txtBoxReceiptEmail", "receipts@gp.example"}, {"txtBoxSubmissionDir", "/tmp/subs"},
                {"txtBoxEmail", "practice@gp.example"}, {"TxtBoxMailServer", "mail.gp.example"}, {"TxtBoxMailUser", "practice"},
                {"TxtBoxMailPW", "pa<ss w0rd"}}

            ' Call is needed because a Visual Basic statement cannot begin with New.
            Answering(Sub() Call New settings().ShowDialog(),
                      Function(f)
                          For Each entry In typed
                              Find(Of TextBox)(f, entry.Key).Text = entry.Value
                          Next
                          Find(Of NumericUpDown)(f, "NumPracticeSize").Value = 6200
                          Find(Of NumericUpDown)(f, "NumTotalBudget").Value = 1500.5D
                          Find(Of NumericUpDown)(f, "NumTxtPort").Value = 587
                          Find(Of ComboBox)(f, "ComboBoxCHP").SelectedItem = "Test CHP"
                          Find(Of RadioButton)(f, "RadioBtnVision").Checked = True
                          Find(Of RadioButton)(f, "RadioBtnSMTP").Checked = True
                          Find(Of CheckBox)(f, "ChkSSL").Checked = True
                          ' The service row holds one check box and two text boxes: the first is
                          ' expected to be the budget and the last the Team extra, as the later
                          ' assertions confirm.
                          Dim serviceRow = Find(Of FlowLayoutPanel)(f, "FlowLayoutPanelServices").Controls(0)
                          serviceRow.Controls.OfType(Of CheckBox).Single.Checked = False
                          serviceRow.Controls.OfType(Of TextBox).First.Text = "2000"
                          serviceRow.Controls.OfType(Of TextBox).Last.Text = "East team"
                          Find(Of Button)(f, "BtnOK").PerformClick()
                          Return True
                      End Function)

            Assert.Equal("practice.sql", RegistrySandbox.Value("Servername"))
            ' The password must be stored encoded, not as typed, and SimpleCrypt must give it
            ' back.
            Assert.Equal("pa<ss w0rd", SVToolMain.SimpleCrypt(RegistrySandbox.Value("MailPassword")))
            Assert.NotEqual("pa<ss w0rd", RegistrySandbox.Value("MailPassword"))
            ' Choosing SMTP is expected to save mail type 2.
            Assert.Equal(2, RegistrySandbox.Value("MailType"))
            Assert.Equal("East team", RegistrySandbox.Value("Alcohol BI_Team"))

            ' As at start-up: a fresh service list and empty values, then GetRegistry
            Dim service = OneService()
            ' Clearing these values first shows that GetRegistry reloads them, rather than the old
            ' values simply surviving in the Shared fields.
            SVToolMain.ServerName = "" : SVToolMain.MailPassword = "" : SVToolMain.CHP = "" : SVToolMain.UseSMTPmail = False
            SVToolMain.GetRegistry()
            Assert.Equal({"practice.sql", "Reports", "Hill Surgery", "12345", "Test CHP", "receipts@gp.example", "/tmp/subs"},
                         {SVToolMain.ServerName, SVToolMain.ReportsDB, SVToolMain.PracticeName, SVToolMain.PracticeCode, SVToolMain.CHP, SVToolMain.ReceiptEmail, SVToolMain.SubmissionDir})
            Assert.Equal({"practice@gp.example", "mail.gp.example", "587", "practice", "pa<ss w0rd"},
                         {SVToolMain.UserEmail, SVToolMain.MailServer, SVToolMain.MailPort, SVToolMain.MailUserName, SVToolMain.MailPassword})
            ' The order is Vision, SMTP, Outlook, default mail, then GPass: only the two chosen
            ' radio buttons may be on.
            Assert.Equal({True, True, False, False, False}, {SVToolMain.UseVision, SVToolMain.UseSMTPmail, SVToolMain.UseOutlook, SVToolMain.UseDefaultMail, SVToolMain.UseGPass})
            Assert.True(SVToolMain.MailUseSSL)
            Assert.Equal(6200, SVToolMain.PracticeSize)
            Assert.Equal(1500.5D, SVToolMain.totalAnnualBudget)
            ' The service that was unticked must come back unticked, with its run menu entry
            ' hidden.
            Assert.False(service.settingsChkBox.Checked)
            Assert.False(service.runSplitBtnItem.Visible)
            Assert.Equal("2000", SVToolMain.availableServices(0).budgetTxt.Text)
            Assert.Equal("East team", service.ExtraControls(0).value)

            Dim shown As New Dictionary(Of String, String)
            ' A second window must show every saved value; Cancel closes it without saving.
            Answering(Sub() Call New settings().ShowDialog(),
                      Function(f)
                          For Each entry In typed
                              shown(entry.Key) = Find(Of TextBox)(f, entry.Key).Text
                          Next
                          shown("CHP") = Find(Of ComboBox)(f, "ComboBoxCHP").Text
                          shown("Port") = Find(Of NumericUpDown)(f, "NumTxtPort").Value.ToString
                          shown("Vision") = Find(Of RadioButton)(f, "RadioBtnVision").Checked.ToString
                          shown("SMTP") = Find(Of RadioButton)(f, "RadioBtnSMTP").Checked.ToString
                          Find(Of Button)(f, "BtnCancel").PerformClick()
                          Return True
                      End Function)
            For Each entry In typed
                Assert.Equal(entry.Value, shown(entry.Key))
            Next
            Assert.Equal({"Test CHP", "587", "True", "True"}, {shown("CHP"), shown("Port"), shown("Vision"), shown("SMTP")})
        End Using
    End Sub

    <Fact>
    Public Sub CancelUndoesChangesToTheServiceControls()
        Using reg As New RegistrySandbox
            Dim service = OneService()
            SVToolMain.GetRegistry()
            ' A service with nothing saved is expected to load ticked, with a budget of "0".
            Assert.True(service.settingsChkBox.Checked)

            Answering(Sub() Call New settings().ShowDialog(),
                      Function(f)
                          ' The handler edits the service's own controls, not ones found on the
                          ' window, so Cancel must restore the controls that the service object
                          ' holds.
                          service.settingsChkBox.Checked = False
                          service.budgetTxt.Text = "99"
                          Find(Of Button)(f, "BtnCancel").PerformClick()
                          Return True
                      End Function)

            Assert.True(service.settingsChkBox.Checked)
            Assert.Equal("0", SVToolMain.availableServices(0).budgetTxt.Text)
            ' Cancel must write nothing for the service, such as an AuditAlcohol BI value.
            Assert.Null(RegistrySandbox.Value("AuditAlcohol BI"))
        End Using
    End Sub

    <Fact>
    Public Sub TestMailUsesTheValuesAsTyped()
        Using reg As New RegistrySandbox, smtp As New SmtpListener
            OneService()
            ' Outlook is the saved choice, so the mail can only reach the listener if the test
            ' button uses the SMTP choice and the values typed on the window.
            MailTests.UseMail(True, False, False)

            Dim seen = Answering(Sub() Call New settings().ShowDialog(),
                                 Function(f)
                                     If Not TypeOf f Is settings Then Return False
                                     Find(Of RadioButton)(f, "RadioBtnSMTP").Checked = True
                                     Find(Of TextBox)(f, "txtBoxEmail").Text = "typed@gp.example"
                                     Find(Of TextBox)(f, "TxtBoxMailServer").Text = "127.0.0.1"
                                     Find(Of NumericUpDown)(f, "NumTxtPort").Value = smtp.Port
                                     Find(Of TextBox)(f, "TxtBoxMailUser").Text = "typed"
                                     Find(Of TextBox)(f, "TxtBoxMailPW").Text = "typed-secret"
                                     ' Cancel follows the test mail at once, so the last assertion
                                     ' can check that nothing typed was saved.
                                     Find(Of Button)(f, "BtnTestMail").PerformClick()
                                     Find(Of Button)(f, "BtnCancel").PerformClick()
                                     Return True
                                 End Function)

            Assert.Equal({"typed:typed-secret"}, smtp.Logins)
            Dim mail = Assert.Single(smtp.Messages)
            Assert.Contains("MAIL FROM:<typed@gp.example>", mail)
            ' The test mail goes to the typed address itself.
            Assert.Contains("RCPT TO:<typed@gp.example>", mail)
            Assert.Contains("A test mail was sent to typed@gp.example.", seen.Last)
            Assert.Null(RegistrySandbox.Value("MailServer")) ' nothing saved
        End Using
    End Sub

    <Fact>
    Public Sub SimpleCryptUndoesItselfAndStaysPrintable()
        ' The input holds a space, the highest printable character ~ and the XML-special
        ' characters. The encoded text must stay between space and ~, and encoding it a second
        ' time must give the input back.
        Dim encoded = SVToolMain.SimpleCrypt("Pass word~1 <&>")

        Assert.NotEqual("Pass word~1 <&>", encoded)
        Assert.True(encoded.All(Function(c) c >= " "c AndAlso c <= "~"c))
        Assert.Equal("Pass word~1 <&>", SVToolMain.SimpleCrypt(encoded))
    End Sub

    <Fact>
    Public Sub AddonsStartOnlyThePriorityPrograms()
        Using reg As New RegistrySandbox
            Dim folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(folder)
            ' Each add-on is a shell script that only creates a marker file named after it. urgent
            ' gets Priority 1 and later gets 0.
            For Each addon In {"urgent", "later"}
                Dim script = Path.Combine(folder, addon & ".sh")
                File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch '" & Path.Combine(folder, addon & ".ran") & "'" & vbLf)
                ' chmod makes the script executable so it can be started directly by its path.
                Diagnostics.Process.Start("chmod", "+x " & script).WaitForExit()
                ' Add-ons are written as subkeys under Addons in the sandbox's registry path, each
                ' with a Path and a Priority value.
                Using key = Registry.CurrentUser.CreateSubKey(RegistrySandbox.KeyPath & "\Addons\" & addon)
                    key.SetValue("Path", script)
                    key.SetValue("Priority", If(addon = "urgent", 1, 0))
                End Using
            Next

            ' runPriorityAddons is expected to start urgent only.
            Call New Addons(True).runPriorityAddons()

            ' The script runs in its own process, so the test polls for the marker for up to 10
            ' seconds before asserting.
            Dim waited = Diagnostics.Stopwatch.StartNew
            Do Until File.Exists(Path.Combine(folder, "urgent.ran")) OrElse waited.Elapsed.TotalSeconds > 10
                Threading.Thread.Sleep(100)
            Loop
            Assert.True(File.Exists(Path.Combine(folder, "urgent.ran")))
            Assert.False(File.Exists(Path.Combine(folder, "later.ran")))
        End Using
    End Sub
End Class
