''' <summary>Asks which of a report's selections to print; SelectedOption is the chosen value.</summary>
Public Class ReportOptionsDialog
    Inherits Form

    ''' <summary>
    ''' Each radio button maps to the value it stands for. All buttons share one panel, so checking
    ''' one unchecks the others.
    ''' </summary>
    Private options As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(10)}
    Private values As New Dictionary(Of RadioButton, String)

    Public Sub New(ByVal title As String)
        Text = If(title = "", "Report options", title)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(520, 160)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        buttons.Controls.Add(cancel)
        buttons.Controls.Add(ok)
        Controls.Add(options)
        Controls.Add(buttons)
        ' Enter presses OK and Esc presses Cancel, and each closes the dialog with its
        ' DialogResult.
        AcceptButton = ok
        CancelButton = cancel
    End Sub

    Public Sub AddOption(ByVal text As String, ByVal value As String)
        ' Only the first option added starts checked, so a choice is preselected.
        Dim radio As New RadioButton With {.Text = text, .AutoSize = True, .Checked = values.Count = 0}
        values.Add(radio, value)
        options.Controls.Add(radio)
    End Sub

    ''' <summary>
    ''' Returns the checked button's value, or an empty string when no option was added.
    ''' </summary>
    Public ReadOnly Property SelectedOption() As String
        Get
            For Each pair As KeyValuePair(Of RadioButton, String) In values
                If pair.Key.Checked Then Return pair.Value
            Next
            Return ""
        End Get
    End Property
End Class
