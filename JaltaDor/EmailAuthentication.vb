''' <summary>
''' Asks again for the mail account when the SMTP server refuses the one in the settings.
''' </summary>
Public Class EmailAuthentication

    Public Sub New(ByVal Email As String, ByVal User As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        TextBoxEmail.Text = Email
        TextBoxAccount.Text = User
    End Sub

    Public ReadOnly Property EmailAddress() As String
        Get
            Return TextBoxEmail.Text
        End Get
    End Property

    Public ReadOnly Property AccountName() As String
        Get
            Return TextBoxAccount.Text
        End Get
    End Property

    Public ReadOnly Property AccountPassword() As String
        Get
            Return TextBoxPassword.Text
        End Get
    End Property

End Class
