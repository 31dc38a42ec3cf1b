Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32

''' <summary>Saves HKCU\SOFTWARE\Talrivik, leaves it empty for the test and puts it back after.</summary>
Friend Class RegistrySandbox
    Implements IDisposable
    ''' <summary>
    ''' The constructor, Dispose and the shared Value and SetValue helpers all work on this one path
    ''' under HKEY_CURRENT_USER.
    ''' </summary>
    Public Const KeyPath As String = "SOFTWARE\Talrivik"
    ''' <summary>
    ''' Captured before the key is wiped. It stays Nothing when the key did not exist, and then
    ''' Dispose only deletes the test's key and recreates nothing.
    ''' </summary>
    Private ReadOnly restore As Action(Of RegistryKey)

    Public Sub New()
        ' OpenSubKey returns Nothing for a missing key, so there is then nothing to snapshot.
        Using key = Registry.CurrentUser.OpenSubKey(KeyPath)
            If key IsNot Nothing Then restore = Snapshot(key)
        End Using
        ' The False argument makes the delete do nothing when the key is absent. Recreating the
        ' key straight after leaves it empty, so Value can open it even before any SetValue.
        Registry.CurrentUser.DeleteSubKeyTree(KeyPath, False)
        Registry.CurrentUser.CreateSubKey(KeyPath).Close()
    End Sub

    ''' <summary>
    ''' Reads one value of the sandbox key for an assertion; GetValue returns Nothing for a name
    ''' that was never written.
    ''' </summary>
    Public Shared Function Value(name As String) As Object
        Using key = Registry.CurrentUser.OpenSubKey(KeyPath)
            Return key.GetValue(name)
        End Using
    End Function

    Public Shared Sub SetValue(name As String, data As Object)
        ' CreateSubKey opens the key writable, creating it if it is gone, which OpenSubKey without
        ' a write flag would not do.
        Using key = Registry.CurrentUser.CreateSubKey(KeyPath)
            key.SetValue(name, data)
        End Using
    End Sub

    ''' <summary>
    ''' Copies the key into memory recursively and returns a closure that writes that copy back
    ''' under whatever key it is handed.
    ''' </summary>
    Private Shared Function Snapshot(key As RegistryKey) As Action(Of RegistryKey)
        ' Each value keeps its RegistryValueKind, so a DWORD or multi-string comes back with the
        ' same kind rather than as a string.
        Dim values = key.GetValueNames.Select(Function(n) Tuple.Create(n, key.GetValue(n), key.GetValueKind(n))).ToList
        ' ToList runs the recursion now, while each source key is still open; a lazy query would
        ' read the keys after the Using blocks have closed them.
        Dim subKeys = key.GetSubKeyNames.Select(Function(n)
                                                    Using s = key.OpenSubKey(n)
                                                        Return Tuple.Create(n, Snapshot(s))
                                                    End Using
                                                End Function).ToList
        ' The closure writes the values first. Then, for each saved subkey, it creates that subkey
        ' under the target and invokes the subkey's own closure, rebuilding the tree top-down.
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
        ' Removes whatever the test left before restoring, so values written by the test never mix
        ' with the saved ones.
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
    ''' <summary>
    ''' Port 0 lets the operating system pick a free loopback port, which is read back through Port.
    ''' </summary>
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
    ''' <summary>
    ''' Each entry holds the MAIL and RCPT lines of one transaction followed by its data lines.
    ''' Writes are locked because the serving thread fills the list while the test thread reads it.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Entries are "user:password" in arrival order, recorded whether or not the password is
    ''' accepted.
    ''' </summary>
    Public ReadOnly Logins As New List(Of String)
    ''' <summary>
    ''' Nothing accepts any password.
    ''' </summary>
    Public Password As String

    Public Sub New()
        listener.Start()
        ' A background thread, so a listener left running does not keep the test process alive.
        Dim serving As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        serving.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>
    ''' Serves one client at a time, each to the end of its session, then accepts the next.
    ''' </summary>
    Private Sub Serve()
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception
                ' AcceptTcpClient throws once Dispose stops the listener, and returning ends the
                ' thread.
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
        ' Sends a 334 continuation with the given prompt and returns the client's next line, for
        ' AUTH exchanges that send credentials on later lines.
        Dim ask As Func(Of String, String) = Function(prompt)
                                                 w.WriteLine("334 " & prompt)
                                                 Return r.ReadLine()
                                             End Function
        Dim decode As Func(Of String, String) = Function(s) Text.Encoding.UTF8.GetString(Convert.FromBase64String(s))
        ' MAIL and RCPT lines accumulate here until DATA stores them at the head of the message
        ' and clears them.
        Dim envelope As String = ""
        w.WriteLine("220 localhost test SMTP")
        Do
            Dim line As String = r.ReadLine()
            If line Is Nothing Then Return
            Dim words = line.Split(" "c)
            ' Only the first word selects the reply; any unknown command gets 250 OK.
            Select Case words(0).ToUpperInvariant
                Case "EHLO"
                    w.WriteLine("250-localhost")
                    w.WriteLine("250-AUTH LOGIN PLAIN")
                    w.WriteLine("250 OK")
                Case "AUTH"
                    Dim user, pass As String
                    If words(1).ToUpperInvariant = "PLAIN" Then
                        ' AUTH PLAIN carries authorization identity, user name and password
                        ' separated by NUL characters, so fields 1 and 2 are the user and the
                        ' password. Without an inline argument, the client is asked with an empty
                        ' prompt.
                        Dim fields = decode(If(words.Length > 2, words(2), ask(""))).Split(ChrW(0))
                        user = fields(1)
                        pass = fields(2)
                    Else
                        ' LOGIN takes the user name inline or after the first prompt, and always
                        ' asks for the password separately. Both prompts are sent exactly as
                        ' written.
                        user = decode(If(words.Length > 2, words(2), ask("VXNlcm5hbWU6")))
                        pass = decode(ask("UGFzc3dvcmQ6"))
                    End If
                    SyncLock Logins
                        Logins.Add(user & ":" & pass)
                    End SyncLock
                    ' For example, with Password "secret", "bob:secret" gets 235 and "bob:x" gets
                    ' 535, and both are already in Logins.
                    w.WriteLine(If(Password Is Nothing OrElse pass = Password, "235 2.7.0 Authentication successful", "535 5.7.1 Authentication failed"))
                Case "MAIL", "RCPT"
                    envelope &= line & vbCrLf
                    w.WriteLine("250 OK")
                Case "DATA"
                    w.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                    Dim data As New Text.StringBuilder(envelope)
                    line = r.ReadLine()
                    ' Reads until the lone dot that ends DATA. A line starting with two dots loses
                    ' one, so "..x" is stored as ".x".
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
        ' Stopping the listener ends Serve through the exception that AcceptTcpClient then throws.
        listener.Stop()
    End Sub
End Class

''' <summary>What the window tests share.</summary>
Friend Module TestSupport
    ''' <summary>
    ''' Climbs five directories from the test assembly's folder to stubs/practice.sql and returns
    ''' that as a full path.
    ''' </summary>
    Public Function PracticeDb() As String
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/practice.sql"))
    End Function

    ''' <summary>Starts an audit and pumps messages until its results are shown; returns the windows it opened.</summary>
    Public Function RunAndWait(form As SVToolMain, start As Action) As List(Of String)
        ' Set by the RunWorkerCompleted handler and polled by the pump loop below.
        Dim done As Boolean = False
        Dim handler As RunWorkerCompletedEventHandler = Sub() done = True
        ' Added before start runs, so a run that completes quickly is still seen.
        AddHandler form.MainBackgroundWorker.RunWorkerCompleted, handler
        Try
            Return Dialogs.Answering(Sub()
                                         start()
                                         ' A run that never completes ends the wait after 60
                                         ' seconds. The function then returns without failing, and
                                         ' the test's asserts report the problem.
                                         Dim limit As Date = Now.AddSeconds(60)
                                         While Not done AndAlso Now < limit
                                             ' Pumping the message queue lets the worker's events
                                             ' run on this thread; Sleep keeps the loop from
                                             ' spinning at full speed.
                                             Application.DoEvents()
                                             Threading.Thread.Sleep(5)
                                         End While
                                     End Sub)
        Finally
            ' Removed even if the run throws, so later calls on the same form do not pile up old
            ' handlers setting stale flags.
            RemoveHandler form.MainBackgroundWorker.RunWorkerCompleted, handler
        End Try
    End Function
End Module
