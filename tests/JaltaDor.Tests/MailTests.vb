Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32

''' <summary>Saves HKCU\SOFTWARE\Talrivik, leaves it empty for the test and puts it back after.</summary>
Friend Class RegistrySandbox
    Implements IDisposable
    Public Const KeyPath As String = "SOFTWARE\Talrivik"
    Private ReadOnly restore As Action(Of RegistryKey)

    Public Sub New()
        Using key = Registry.CurrentUser.OpenSubKey(KeyPath)
            If key IsNot Nothing Then restore = Snapshot(key)
        End Using
        Registry.CurrentUser.DeleteSubKeyTree(KeyPath, False)
        Registry.CurrentUser.CreateSubKey(KeyPath).Close()
    End Sub

    Public Shared Function Value(name As String) As Object
        Using key = Registry.CurrentUser.OpenSubKey(KeyPath)
            Return key.GetValue(name)
        End Using
    End Function

    Public Shared Sub SetValue(name As String, data As Object)
        Using key = Registry.CurrentUser.CreateSubKey(KeyPath)
            key.SetValue(name, data)
        End Using
    End Sub

    Private Shared Function Snapshot(key As RegistryKey) As Action(Of RegistryKey)
        Dim values = key.GetValueNames.Select(Function(n) Tuple.Create(n, key.GetValue(n), key.GetValueKind(n))).ToList
        Dim subKeys = key.GetSubKeyNames.Select(Function(n)
                                                    Using s = key.OpenSubKey(n)
                                                        Return Tuple.Create(n, Snapshot(s))
                                                    End Using
                                                End Function).ToList
        Return Sub(target)
                   For Each v In values
                       target.SetValue(v.Item1, v.Item2, v.Item3)
                   Next
                   For Each s In subKeys
                       Using k = target.CreateSubKey(s.Item1)
                           s.Item2.Invoke(k)
                       End Using
                   Next
               End Sub
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree(KeyPath, False)
        If restore IsNot Nothing Then
            Using key = Registry.CurrentUser.CreateSubKey(KeyPath)
                restore(key)
            End Using
        End If
    End Sub
End Class

''' <summary>
''' An SMTP server on 127.0.0.1 (any free port) that keeps each mail (envelope lines, then the
''' data) and each AUTH login; when Password is set, other passwords get 535 5.7.1.
''' </summary>
Friend Class SmtpListener
    Implements IDisposable
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Logins As New List(Of String)
    Public Password As String

    Public Sub New()
        listener.Start()
        Dim serving As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        serving.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Sub Serve()
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception
                Return ' stopped
            End Try
            Try
                Using stream = client.GetStream()
                    Session(New StreamReader(stream), New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf})
                End Using
            Catch ex As IOException
            Finally
                client.Close()
            End Try
        Loop
    End Sub

    Private Sub Session(r As StreamReader, w As StreamWriter)
        Dim ask As Func(Of String, String) = Function(prompt)
                                                 w.WriteLine("334 " & prompt)
                                                 Return r.ReadLine()
                                             End Function
        Dim decode As Func(Of String, String) = Function(s) Text.Encoding.UTF8.GetString(Convert.FromBase64String(s))
        Dim envelope As String = ""
        w.WriteLine("220 localhost test SMTP")
        Do
            Dim line As String = r.ReadLine()
            If line Is Nothing Then Return
            Dim words = line.Split(" "c)
            Select Case words(0).ToUpperInvariant
                Case "EHLO"
                    w.WriteLine("250-localhost")
                    w.WriteLine("250-AUTH LOGIN PLAIN")
                    w.WriteLine("250 OK")
                Case "AUTH"
                    Dim user, pass As String
                    If words(1).ToUpperInvariant = "PLAIN" Then
                        Dim fields = decode(If(words.Length > 2, words(2), ask(""))).Split(ChrW(0))
                        user = fields(1)
                        pass = fields(2)
                    Else
                        user = decode(If(words.Length > 2, words(2), ask("VXNlcm5hbWU6")))
                        pass = decode(ask("UGFzc3dvcmQ6"))
                    End If
                    SyncLock Logins
                        Logins.Add(user & ":" & pass)
                    End SyncLock
                    w.WriteLine(If(Password Is Nothing OrElse pass = Password, "235 2.7.0 Authentication successful", "535 5.7.1 Authentication failed"))
                Case "MAIL", "RCPT"
                    envelope &= line & vbCrLf
                    w.WriteLine("250 OK")
                Case "DATA"
                    w.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                    Dim data As New Text.StringBuilder(envelope)
                    line = r.ReadLine()
                    Do Until line = "."
                        data.AppendLine(If(line.StartsWith(".."), line.Substring(1), line))
                        line = r.ReadLine()
                    Loop
                    SyncLock Messages
                        Messages.Add(data.ToString)
                    End SyncLock
                    envelope = ""
                    w.WriteLine("250 OK queued")
                Case "QUIT"
                    w.WriteLine("221 Bye")
                    Return
                Case Else
                    w.WriteLine("250 OK")
            End Select
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub
End Class

Public Class MailTests
    ''' <summary>Chooses one mail type in SVToolMain's shared settings.</summary>
    Friend Shared Sub UseMail(outlook As Boolean, smtp As Boolean, defaultMail As Boolean, Optional server As String = "", Optional port As Integer = 0)
        SVToolMain.UseOutlook = outlook
        SVToolMain.UseSMTPmail = smtp
        SVToolMain.UseDefaultMail = defaultMail
        SVToolMain.MailServer = server
        SVToolMain.MailPort = If(port = 0, "", port.ToString)
        SVToolMain.MailUseSSL = False
        SVToolMain.UserEmail = "practice@gp.example"
        SVToolMain.MailUserName = "practice"
        SVToolMain.MailPassword = "secret"
    End Sub

    Private Shared Function StubFile(name As String, <Runtime.CompilerServices.CallerFilePath> Optional source As String = "") As String
        Return Path.Combine(Path.GetDirectoryName(source), "../../stubs", name)
    End Function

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
            Dim first = TempFile("claims.xml", "<claims/>"), second = TempFile("bbv.xml", "<bbv/>")

            Assert.True(SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data", first, "", second))

            Dim mail = Assert.Single(smtp.Messages)
            Assert.Equal({"practice:secret"}, smtp.Logins)
            Assert.Contains("RCPT TO:<board@healthboard.example>", mail)
            Assert.Contains("Subject: Submission", mail)
            Assert.Contains("Monthly data", mail)
            Assert.Contains("claims.xml", mail)
            Assert.Contains(Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("<claims/>")), mail)
            Assert.Contains("bbv.xml", mail)
        End Using
    End Sub

    <Fact>
    Public Sub SmtpAuthenticationFailureAsksForTheAccountRetriesAndSavesIt()
        Using reg As New RegistrySandbox, smtp As New SmtpListener With {.Password = "new-secret"}
            UseMail(False, True, False, "127.0.0.1", smtp.Port)
            Dim sent As Boolean
            Dim seen = Answering(Sub() sent = SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data"),
                                 Function(f)
                                     If Not TypeOf f Is EmailAuthentication Then Return False
                                     Assert.Equal("practice@gp.example", Find(Of TextBox)(f, "TextBoxEmail").Text)
                                     Assert.Equal("practice", Find(Of TextBox)(f, "TextBoxAccount").Text)
                                     Find(Of TextBox)(f, "TextBoxEmail").Text = "new@gp.example"
                                     Find(Of TextBox)(f, "TextBoxAccount").Text = "newuser"
                                     Find(Of TextBox)(f, "TextBoxPassword").Text = "new-secret"
                                     Find(Of Button)(f, "ButtonOK").PerformClick()
                                     Return True
                                 End Function)

            Assert.True(sent)
            Assert.Single(seen)
            Assert.Equal({"practice:secret", "newuser:new-secret"}, smtp.Logins)
            Assert.Contains("MAIL FROM:<new@gp.example>", Assert.Single(smtp.Messages))
            Assert.Equal("new@gp.example", SVToolMain.UserEmail)
            Assert.Equal("newuser", RegistrySandbox.Value("MailUserName"))
            Assert.Equal("new-secret", SVToolMain.SimpleCrypt(RegistrySandbox.Value("MailPassword")))
        End Using
    End Sub

    <Fact>
    Public Sub OutlookSendsThroughTheMailProgram()
        Dim sentRoot = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Environment.SetEnvironmentVariable("TALRIVIK_OUTLOOK_SENT", sentRoot)
        Try
            UseMail(True, False, False)
            Dim attachment = TempFile("claims.xml", "<claims/>")

            Assert.True(SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data", attachment))

            Dim folder = Assert.Single(Directory.GetDirectories(sentRoot))
            Dim message = File.ReadAllText(Path.Combine(folder, "message.txt"))
            Assert.Contains("To: board@healthboard.example", message)
            Assert.Contains("Subject: Submission", message)
            Assert.Contains("Monthly data", message)
            Assert.Equal("<claims/>", File.ReadAllText(Path.Combine(folder, "claims.xml")))
        Finally
            Environment.SetEnvironmentVariable("TALRIVIK_OUTLOOK_SENT", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub DefaultMailSendsWithTheDownloadedSettingsForThisTool()
        Using reg As New RegistrySandbox, smtp As New SmtpListener
            ' The vendor's file, with the port of this test's server
            Dim stub = File.ReadAllText(StubFile("defaultmail.xml"))
            Dim settingsFile = TempFile("defaultmail.xml", stub.Replace("<MailPort>2525<", "<MailPort>" & smtp.Port & "<"))
            RegistrySandbox.SetValue("DefaultMailURL", New Uri(settingsFile).AbsoluteUri)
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
            RegistrySandbox.SetValue("DefaultMailURL", New Uri(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).AbsoluteUri)
            UseMail(False, False, True)
            Dim sent As Boolean = True

            Dim seen = Answering(Sub() sent = SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data"))

            Assert.False(sent)
            Assert.Contains("Default email settings are currently unavailable", seen.First)
            Assert.False(File.Exists(SVToolMain.GetWebMail()))
        End Using
    End Sub

    <Fact>
    Public Sub SmtpWithoutAServerAsksForTheSettings()
        UseMail(False, True, False)
        Dim sent As Boolean = True

        Dim seen = Answering(Sub() sent = SVToolMain.sendEmail("board@healthboard.example", "Submission", "Monthly data"))

        Assert.False(sent)
        Assert.Equal("Error sending email" & vbNewLine & "You must complete email settings before you can send email.", Assert.Single(seen))
    End Sub

    <Fact>
    Public Sub ForceClaimSubmitNeedsCommentsAndNameThenMailsTheCHP()
        Using smtp As New SmtpListener
            UseMail(False, True, False, "127.0.0.1", smtp.Port)
            SVToolMain.CHPlist.addCHP("Test CHP", "chp@healthboard.example")
            SVToolMain.CHP = "Test CHP"
            Dim enabled As New List(Of Boolean)
            Dim claim As New EmailForceClaim("Alcohol BI", "0101011234", "No follow up")

            Dim seen = Answering(Sub() claim.ShowDialog(),
                                 Function(f)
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

            Assert.Equal({False, False, True}, enabled)
            Assert.NotNull(claim.Icon)
            Assert.Contains("Your forced claim was successfully sent.", seen.Last)
            Dim mail = Assert.Single(smtp.Messages)
            Assert.Contains("RCPT TO:<chp@healthboard.example>", mail)
            Assert.Contains("0101011234", mail)
            Assert.Contains("Follow up was seen by another team", mail)
        End Using
    End Sub

    <Fact>
    Public Sub ForceClaimWithoutACHPRefusesAndStaysOpen()
        SVToolMain.CHP = ""
        Dim openAfterSubmit As Boolean
        Dim claim As New EmailForceClaim("Alcohol BI", "0101011234", "No follow up")

        Dim seen = Answering(Sub() claim.ShowDialog(),
                             Function(f)
                                 If Not f Is claim Then Return False
                                 Find(Of TextBox)(f, "TextBoxComments").Text = "Seen elsewhere"
                                 Find(Of TextBox)(f, "TextBoxName").Text = "Dr Test"
                                 Find(Of Button)(f, "ButtonSubmit").PerformClick()
                                 openAfterSubmit = f.Visible
                                 f.Close()
                                 Return True
                             End Function)

        Assert.True(openAfterSubmit)
        Assert.Contains("You must select your CHP", seen.Last)
    End Sub
End Class
