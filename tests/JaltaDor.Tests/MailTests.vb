Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32

''' <summary>
''' Tests of SVToolMain.sendEmail for each mail type and of the forced-claim window. Each test first
''' sets the Shared mail settings through UseMail. Those values outlive a test, and every test in
''' the assembly writes to them, which is why the assembly attribute turns off parallel test runs.
''' </summary>
Public Class MailTests
    ''' <summary>Chooses one mail type in SVToolMain's shared settings.</summary>
    Friend Shared Sub UseMail(outlook As Boolean, smtp As Boolean, defaultMail As Boolean, Optional server As String = "", Optional port As Integer = 0)
        SVToolMain.UseOutlook = outlook
        SVToolMain.UseSMTPmail = smtp
        SVToolMain.UseDefaultMail = defaultMail
        SVToolMain.MailServer = server
        ' A port of 0 stands for none and is stored as an empty string; any other number, e.g.
        ' 2525, is stored as the text "2525".
        SVToolMain.MailPort = If(port = 0, "", port.ToString)
        SVToolMain.MailUseSSL = False
        SVToolMain.UserEmail = "practice@gp.example"
        SVToolMain.MailUserName = "practice"
        SVToolMain.MailPassword = "secret"
    End Sub

    ''' <summary>
    ''' CallerFilePath makes the compiler pass the path of this source file as source. The stub is
    ''' then found relative to the test's source folder, two levels up, and not relative to the
    ''' build output. Path.Combine keeps the "../.." segments as written.
    ''' </summary>
    Private Shared Function StubFile(name As String, <Runtime.CompilerServices.CallerFilePath> Optional source As String = "") As String
        Return Path.Combine(Path.GetDirectoryName(source), "../../stubs", name)
    End Function

    ''' <summary>
    ''' Each call makes its own GUID-named folder, so files of the same name, such as claims.xml in
    ''' two tests, never collide. Returns the full path of the written file, which keeps the plain
    ''' name for the attachment checks.
    ''' </summary>
    Private Shared Function TempFile(name As String, text As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, name), text)
        Return Path.Combine(folder, name)
    End Function

    <Fact>
    Public Sub SmtpSendsTheMessageWithItsAttachments()
        Using smtp As New SmtpListener
            UseMail(False, True, False, "127.0.0.1", smtp.Port)
            ' An empty string sits between the two files in the attachment slots; the test expects
            ' the send to succeed anyway and both real files to arrive.
            Dim first = TempFile("claims.xml", "<claims/>"), second = TempFile("bbv.xml", "<bbv/>")

            Assert.True(SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data", first, "", second))

            ' Assert.Single fails unless exactly one message reached the listener, and returns
            ' that message as text for the Contains checks below.
            Dim mail = Assert.Single(smtp.Messages)
            Assert.Equal({"practice:secret"}, smtp.Logins)
            Assert.Contains("RCPT TO:<board@healthboard.example>", mail)
            Assert.Contains("Subject: Submission", mail)
            Assert.Contains("Monthly data", mail)
            Assert.Contains("claims.xml", mail)
            ' The attachment body is expected in base64 form, so the expected text is built by
            ' encoding "<claims/>" as UTF-8 bytes rather than written out.
            Assert.Contains(Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("<claims/>")), mail)
            Assert.Contains("bbv.xml", mail)
        End Using
    End Sub

    <Fact>
    Public Sub SmtpAuthenticationFailureAsksForTheAccountRetriesAndSavesIt()
        ' The listener is given "new-secret" as its password, while UseMail supplies "secret". The
        ' first login is therefore expected to fail and bring up the EmailAuthentication window.
        Using reg As New RegistrySandbox, smtp As New SmtpListener With {.Password = "new-secret"}
            UseMail(False, True, False, "127.0.0.1", smtp.Port)
            Dim sent As Boolean
            Dim seen = Answering(Sub() sent = SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data"),
                                 Function(f)
                                     ' Any other window returns False, so Answering closes it with
                                     ' OK; only the authentication window is filled in here.
                                     If Not TypeOf f Is EmailAuthentication Then Return False
                                     ' The window must open prefilled with the current address and
                                     ' account that UseMail set.
                                     Assert.Equal("practice@gp.example", Find(Of TextBox)(f, "TextBoxEmail").Text)
                                     Assert.Equal("practice", Find(Of TextBox)(f, "TextBoxAccount").Text)
                                     ' New values are typed before OK, so the retry and the saved
                                     ' settings can be told apart from the first attempt in the
                                     ' assertions below.
                                     Find(Of TextBox)(f, "TextBoxEmail").Text = "new@gp.example"
                                     Find(Of TextBox)(f, "TextBoxAccount").Text = "newuser"
                                     Find(Of TextBox)(f, "TextBoxPassword").Text = "new-secret"
                                     Find(Of Button)(f, "ButtonOK").PerformClick()
                                     Return True
                                 End Function)

            Assert.True(sent)
            ' Only one window is expected: the retry with the new account must succeed without
            ' asking again.
            Assert.Single(seen)
            ' Logins records both attempts in order, the rejected one first.
            Assert.Equal({"practice:secret", "newuser:new-secret"}, smtp.Logins)
            Assert.Contains("MAIL FROM:<new@gp.example>", Assert.Single(smtp.Messages))
            ' The typed address becomes the sender for the retry and replaces the Shared UserEmail
            ' as well.
            Assert.Equal("new@gp.example", SVToolMain.UserEmail)
            ' The new account is expected in the registry. The password is stored through
            ' SimpleCrypt, and the test reverses it by applying SimpleCrypt again, as
            ' SimpleCryptUndoesItselfAndStaysPrintable shows.
            Assert.Equal("newuser", RegistrySandbox.Value("MailUserName"))
            Assert.Equal("new-secret", SVToolMain.SimpleCrypt(RegistrySandbox.Value("MailPassword")))
        End Using
    End Sub

    <Fact>
    Public Sub OutlookSendsThroughTheMailProgram()
        ' The Outlook stub writes each sent mail to a new folder under TALRIVIK_OUTLOOK_SENT. A
        ' fresh GUID root keeps this run apart from any other, so exactly one subfolder is
        ' expected.
        Dim sentRoot = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Environment.SetEnvironmentVariable("TALRIVIK_OUTLOOK_SENT", sentRoot)
        Try
            UseMail(True, False, False)
            Dim attachment = TempFile("claims.xml", "<claims/>")

            Assert.True(SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data", attachment))

            ' Assert.Single fails if the send made no folder or more than one.
            Dim folder = Assert.Single(Directory.GetDirectories(sentRoot))
            Dim message = File.ReadAllText(Path.Combine(folder, "message.txt"))
            Assert.Contains("To: board@healthboard.example", message)
            Assert.Contains("Subject: Submission", message)
            Assert.Contains("Monthly data", message)
            Assert.Equal("<claims/>", File.ReadAllText(Path.Combine(folder, "claims.xml")))
        Finally
            ' The variable is cleared in Finally, even when an assertion fails, so later uses of
            ' the stub go back to its default folder.
            Environment.SetEnvironmentVariable("TALRIVIK_OUTLOOK_SENT", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub DefaultMailSendsWithTheDownloadedSettingsForThisTool()
        Using reg As New RegistrySandbox, smtp As New SmtpListener
            ' The vendor's file, with the port of this test's server
            Dim stub = File.ReadAllText(StubFile("defaultmail.xml"))
            ' Only the port is changed. If the exact text "<MailPort>2525<" is not in the file,
            ' Replace changes nothing and the mail goes to whatever port the file names, not to
            ' this listener.
            Dim settingsFile = TempFile("defaultmail.xml", stub.Replace("<MailPort>2525<", "<MailPort>" & smtp.Port & "<"))
            ' The settings file is given as a file URI built from its local path, so the download
            ' step reads it from disk.
            RegistrySandbox.SetValue("DefaultMailURL", New Uri(settingsFile).AbsoluteUri)
            ' localName is set before sending. The login and sender expected below are the ones
            ' the test expects the settings file to give for this tool name.
            SVToolMain.localName = "TalriVik SV Tool Midelix"
            UseMail(False, False, True)

            Assert.True(SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data"))

            Assert.Equal({"svtool:stubmail"}, smtp.Logins)
            Assert.Contains("MAIL FROM:<sv.tool@midelix.example>", Assert.Single(smtp.Messages))
        End Using
    End Sub

    <Fact>
    Public Sub DefaultMailWithoutItsSettingsFileSaysSo()
        Using reg As New RegistrySandbox
            ' The URI points to a GUID-named path that is never created, so no settings file can
            ' be found there.
            RegistrySandbox.SetValue("DefaultMailURL", New Uri(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).AbsoluteUri)
            UseMail(False, False, True)
            ' sent starts as True, so the False assertion can only pass if sendEmail itself
            ' returned False.
            Dim sent As Boolean = True

            Dim seen = Answering(Sub() sent = SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data"))

            Assert.False(sent)
            Assert.Contains("Default email settings are currently unavailable", seen.First)
            ' No local copy of the settings is expected to be left at the path GetWebMail returns.
            Assert.False(File.Exists(SVToolMain.GetWebMail()))
        End Using
    End Sub

    <Fact>
    Public Sub DefaultMailWithAMalformedSettingsFileSaysSo()
        Using reg As New RegistrySandbox
            ' The XML stops after two opening tags, so it cannot be parsed. The expected message
            ' is the same as for a missing file.
            RegistrySandbox.SetValue("DefaultMailURL", New Uri(TempFile("defaultmail.xml", "<?xml version=""1.0""?><DefaultMailSettings><MailSettings>")).AbsoluteUri)
            UseMail(False, False, True)
            Dim sent As Boolean = True

            Dim seen = Answering(Sub() sent = SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data"))

            Assert.False(sent)
            Assert.Contains("Default email settings are currently unavailable", seen.First)
        End Using
    End Sub

    <Fact>
    Public Sub SmtpWithoutAServerAsksForTheSettings()
        ' No server and no port are given, so SMTP has nothing to connect to.
        UseMail(False, True, False)
        Dim sent As Boolean = True

        Dim seen = Answering(Sub() sent = SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data"))

        Assert.False(sent)
        ' The title and message are joined by a line break, as Answering records each window, and
        ' exactly one window must have opened.
        Assert.Equal("Error sending email" & vbNewLine & "You must complete email settings before you can send email.", Assert.Single(seen))
    End Sub

    <Fact>
    Public Sub ForceClaimSubmitNeedsCommentsAndNameThenMailsTheCHP()
        Using smtp As New SmtpListener
            UseMail(False, True, False, "127.0.0.1", smtp.Port)
            SVToolMain.CHPlist.addCHP("Test CHP", "chp@healthboard.example")
            SVToolMain.CHP = "Test CHP"
            ' enabled records the Submit button's state after each step: empty form, comments
            ' only, then comments and name.
            Dim enabled As New List(Of Boolean)
            Dim claim As New EmailForceClaim("Alcohol BI", "0101011234", "No follow up")

            Dim seen = Answering(Sub() claim.ShowDialog(),
                                 Function(f)
                                     ' Only the claim window is filled in; the success message
                                     ' that follows is closed with OK by Answering.
                                     If Not f Is claim Then Return False
                                     Dim submit = Find(Of Button)(f, "ButtonSubmit")
                                     enabled.Add(submit.Enabled)
                                     Find(Of TextBox)(f, "TextBoxComments").Text = "Follow up was seen by another team"
                                     enabled.Add(submit.Enabled)
                                     Find(Of TextBox)(f, "TextBoxName").Text = "Dr Test"
                                     enabled.Add(submit.Enabled)
                                     submit.PerformClick()
                                     Return True
                                 End Function)

            ' Submit must stay disabled until both comments and name are filled.
            Assert.Equal({False, False, True}, enabled)
            Assert.NotNull(claim.Icon)
            ' seen.Last is the message shown after the send, since Answering adds windows to the
            ' list as each one first appears.
            Assert.Contains("Your forced claim was successfully sent.", seen.Last)
            Dim mail = Assert.Single(smtp.Messages)
            Assert.Contains("RCPT TO:<chp@healthboard.example>", mail)
            Assert.Contains("0101011234", mail)
            Assert.Contains("Follow up was seen by another team", mail)
        End Using
    End Sub

    <Theory>
    <InlineData("", "You must select your CHP")>
    <InlineData("Test CHP", "Error sending mail")>
    Public Sub ForceClaimThatCannotBeSentStaysOpenWithItsText(chp As String, message As String)
        ' Binding to port 0 lets the system pick a free port. Stopping the listener right after
        ' leaves that port closed, so the SMTP connection is refused.
        Dim closedPort As New TcpListener(IPAddress.Loopback, 0)
        closedPort.Start()
        UseMail(False, True, False, "127.0.0.1", CType(closedPort.LocalEndpoint, IPEndPoint).Port)
        closedPort.Stop()
        SVToolMain.CHPlist.addCHP("Test CHP", "chp@healthboard.example")
        ' With an empty CHP the claim is expected to stop with a message before sending. With
        ' "Test CHP" it tries the closed port and reports the failure.
        SVToolMain.CHP = chp
        Dim openAfterSubmit As Boolean
        Dim claim As New EmailForceClaim("Alcohol BI", "0101011234", "No follow up")

        Dim seen = Answering(Sub() claim.ShowDialog(),
                             Function(f)
                                 If Not f Is claim Then Return False
                                 Find(Of TextBox)(f, "TextBoxComments").Text = "Seen elsewhere"
                                 Find(Of TextBox)(f, "TextBoxName").Text = "Dr Test"
                                 Find(Of Button)(f, "ButtonSubmit").PerformClick()
                                 ' Read right after the click: the window must still be visible
                                 ' and the comments kept, so a submit that fails does not lose
                                 ' what was typed.
                                 openAfterSubmit = f.Visible And Find(Of TextBox)(f, "TextBoxComments").Text = "Seen elsewhere"
                                 ' The handler closes the window itself because it is expected to
                                 ' stay open after a failed submit; otherwise ShowDialog would not
                                 ' return.
                                 f.Close()
                                 Return True
                             End Function)

        Assert.True(openAfterSubmit)
        Assert.Contains(message, seen.Last)
    End Sub
End Class
