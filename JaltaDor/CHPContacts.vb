''' <summary>
''' The contact health protection teams a practice may choose, with the address each one's
''' claims and submissions are mailed to.
''' </summary>
Public Class CHPContacts
    Private contacts As New Dictionary(Of String, String)

    Public Sub addCHP(ByVal name As String, ByVal email As String)
        contacts(name) = email
    End Sub

    Public Function getEmail(ByVal name As String) As String
        If IsInList(name) Then
            Return contacts(name)
        End If
        Return ""
    End Function

    Public Function IsInList(ByVal name As String) As Boolean
        Return name IsNot Nothing AndAlso contacts.ContainsKey(name)
    End Function

    Public ReadOnly Property Names() As List(Of String)
        Get
            Return contacts.Keys.ToList
        End Get
    End Property
End Class
