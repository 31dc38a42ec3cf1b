Partial Public Class SVToolMain

    ''Contact health protection teams, filled by the board's ConfigureAvailableServices
    Public Shared CHPlist As CHPContacts = New CHPContacts

    ''' <summary>
    ''' Mirrors each printable character about a point taken from a fixed key, so the same call
    ''' encodes and decodes and the result stays printable. Other characters are kept.
    ''' </summary>
    Public Shared Function SimpleCrypt(ByVal Text As String) As String
        Const Key As String = "TalriVik"
        Dim Result As New System.Text.StringBuilder(Text.Length)
        For i As Integer = 0 To Text.Length - 1
            Dim c As Integer = AscW(Text(i))
            If c >= 32 And c <= 126 Then
                c = 32 + (AscW(Key(i Mod Key.Length)) + 190 - (c - 32)) Mod 95
            End If
            Result.Append(ChrW(c))
        Next
        Return Result.ToString
    End Function

    ''' <summary>
    ''' Downloads the default mail settings file from the address in the DefaultMailURL registry
    ''' value to a temporary file and returns its path; when the download fails no file is left
    ''' there.
    ''' </summary>
    Public Shared Function GetWebMail() As String
        Dim FileName As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TalrivikDefaultMail.xml")
        Dim Address As String = "http://mail.vendor.example/sv_defaultmail.xml"
        Try
            Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Talrivik")
            If regKey IsNot Nothing Then
                Address = regKey.GetValue("DefaultMailURL", Address)
                regKey.Close()
            End If
            If System.IO.File.Exists(FileName) Then System.IO.File.Delete(FileName)
            Using Client As New System.Net.WebClient
                Client.DownloadFile(Address, FileName)
            End Using
        Catch ex As Exception
            If System.IO.File.Exists(FileName) Then System.IO.File.Delete(FileName)
        End Try
        Return FileName
    End Function

    Private Sub SettingsToolStripMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMI.Click
        Dim SettingsWindow As New settings
        SettingsWindow.ShowDialog(Me)
    End Sub
End Class
