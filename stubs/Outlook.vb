' Stand-in for the mail program's automation interface: a sent MailItem is written, with its attachments, to a folder on this machine.
Imports System.Collections.Generic
Imports System.IO

Namespace Global.Microsoft.Office.Interop.Outlook

    Public Enum OlDefaultFolders
        olFolderOutbox = 4
        olFolderSentMail = 5
    End Enum

    Public Class Application
        Public Function GetNamespace(ByVal type As String) As _NameSpace
            Return New _NameSpace
        End Function
    End Class

    Public Class _NameSpace
        ''' <summary>
        ''' Logon does nothing in this stub, unlike Outlook, which logs on to the given profile.
        ''' </summary>
        Public Sub Logon(ByVal profile As Object, ByVal password As Object, ByVal showDialog As Object, ByVal newSession As Object)
        End Sub

        ''' <summary>
        ''' The folder argument is ignored here and each call gives a new, empty folder, unlike
        ''' Outlook, which returns the session's existing default folder of that type.
        ''' </summary>
        Public Function GetDefaultFolder(ByVal folder As OlDefaultFolders) As MAPIFolder
            Return New MAPIFolder
        End Function
    End Class

    Public Class MAPIFolder
        Public ReadOnly Property Items As New Items
    End Class

    Public Class Items
        Public Function Add() As MailItem
            Return New MailItem
        End Function
    End Class

    Public Class MailItem
        Public Property Subject As String
        Public Property Body As String
        Public Property [To] As String
        Public Property OriginatorDeliveryReportRequested As Boolean
        Public Property SaveSentMessageFolder As MAPIFolder
        Public ReadOnly Property Attachments As New Attachments

        ''' <summary>
        ''' Writes message.txt (To, Subject, then the body) and copies the attachments into a new
        ''' folder under TALRIVIK_OUTLOOK_SENT, or under LocalApplicationData/TalriVik/OutlookSent.
        ''' </summary>
        Public Sub Send()
            Dim sentRoot As String = Environment.GetEnvironmentVariable("TALRIVIK_OUTLOOK_SENT")
            If String.IsNullOrEmpty(sentRoot) Then
                sentRoot = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TalriVik", "OutlookSent")
            End If
            Dim folder As String = Path.Combine(sentRoot, Date.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Guid.NewGuid().ToString("N").Substring(0, 8))
            Directory.CreateDirectory(folder)
            File.WriteAllText(Path.Combine(folder, "message.txt"), "To: " & [To] & Environment.NewLine & "Subject: " & Subject & Environment.NewLine & Environment.NewLine & Body)
            For Each attachment As String In Attachments.Files
                File.Copy(attachment, Path.Combine(folder, Path.GetFileName(attachment)), True)
            Next
        End Sub
    End Class

    Public Class Attachments
        Friend ReadOnly Files As New List(Of String)

        Public Sub Add(ByVal source As Object, Optional ByVal type As Object = Nothing, Optional ByVal position As Object = Nothing, Optional ByVal displayName As Object = Nothing)
            Files.Add(CStr(source))
        End Sub
    End Class

End Namespace
