Imports System.Reflection

''' <summary>
''' Answers the modal windows that the code under test opens, so tests can drive them.
''' </summary>
Public Module Dialogs
    ''' <summary>
    ''' Runs action on this thread. Each modal window that opens meanwhile is passed to handler,
    ''' which may fill fields and click and returns True when it dealt with the window; otherwise
    ''' the window is closed with OK (or Yes). Returns the title and message of every window seen.
    ''' An exception in handler closes its window and is thrown again when action returns.
    ''' </summary>
    Public Function Answering(action As Action, Optional handler As Func(Of Form, Boolean) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim failure As Exception = Nothing
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                    If f.Modal AndAlso f.Visible AndAlso f.IsHandleCreated AndAlso answered.Add(f) Then
                        seen.Add(f.Text & vbNewLine & MessageText(f))
                        ' Answer outside the tick, so windows opened by the answer are seen too.
                        f.BeginInvoke(New MethodInvoker(
                            Sub()
                                Dim dealt As Boolean = False
                                Try
                                    If handler IsNot Nothing Then dealt = handler(f)
                                Catch ex As Exception
                                    failure = ex
                                    f.Close()
                                    Return
                                End Try
                                If Not dealt AndAlso Not f.IsDisposed AndAlso f.Visible Then CloseWithOK(f)
                            End Sub))
                    End If
                Next
                answered.RemoveWhere(Function(f) Not Application.OpenForms.Cast(Of Form).Contains(f))
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("Dialog handler failed: " & failure.Message, failure)
        Return seen
    End Function

    ''' <summary>The message of a message box (Mono keeps it in a private field); "" for other windows.</summary>
    Private Function MessageText(f As Form) As String
        Dim field As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If field Is Nothing Then Return ""
        Return CStr(field.GetValue(f))
    End Function

    Private Sub CloseWithOK(f As Form)
        For Each b As Button In AllControls(f).OfType(Of Button)
            Dim text As String = b.Text.Replace("&", "")
            If b.DialogResult = DialogResult.OK OrElse b.DialogResult = DialogResult.Yes OrElse text = "OK" OrElse text = "Yes" Then
                b.PerformClick()
                Return
            End If
        Next
        f.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>Every control on a window, nested ones included.</summary>
    Public Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>The control of that name on a window (designer fields are Friend to the library).</summary>
    Public Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function
End Module
