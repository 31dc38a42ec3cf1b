''' <summary>
''' Add-on programs listed under HKCU\SOFTWARE\Talrivik\Addons: one subkey per add-on, holding
''' Path (the program to start) and Priority (1 = start after each successful submission).
''' </summary>
Public Class Addons
    ''' <summary>
    ''' The paths and priority flags are parallel lists: index i of each describes the same add-on.
    ''' The constructor appends to both together to keep them aligned.
    ''' </summary>
    Private AddonPaths As New List(Of String)
    Private AddonPriority As New List(Of Boolean)

    ''' <summary>
    ''' When priorityOnly is set, add-ons whose Priority value is not 1 are skipped. A missing
    ''' Addons key leaves both lists empty.
    ''' </summary>
    Public Sub New(ByVal priorityOnly As Boolean)
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Talrivik\Addons")
        If regKey Is Nothing Then Exit Sub
        For Each AddonName As String In regKey.GetSubKeyNames
            Dim AddonKey As Microsoft.Win32.RegistryKey = regKey.OpenSubKey(AddonName)
            ' A missing Priority value reads as 0, so that add-on is not a priority one.
            Dim Priority As Boolean = CInt(AddonKey.GetValue("Priority", 0)) = 1
            If Priority Or Not priorityOnly Then
                AddonPaths.Add(AddonKey.GetValue("Path", ""))
                AddonPriority.Add(Priority)
            End If
            AddonKey.Close()
        Next
        regKey.Close()
    End Sub

    Public Sub runPriorityAddons()
        For i As Integer = 0 To AddonPaths.Count - 1
            If AddonPriority(i) Then
                Try
                    ' If one add-on fails to start, the error is shown and the loop goes on with
                    ' the next one.
                    Process.Start(AddonPaths(i))
                Catch ex As Exception
                    MessageBox.Show("The add-on " & AddonPaths(i) & " could not be started." & vbNewLine & ex.Message, "Add-on")
                End Try
            End If
        Next
    End Sub
End Class
