''' <summary>
''' One service's entries in the run menus and in the settings window. GetRegistry copies each
''' entry into a new one, keeping the controls.
''' </summary>
Public Class ServiceControls
    Public serviceName As String
    Public fullName As String
    Public runMenuItem As ToolStripMenuItem
    Public runSplitBtnItem As ToolStripMenuItem
    Public settingsChkBox As CheckBox
    Public annual As Boolean
    Public budgetTxt As TextBox
    ''Audit setting used until the registry holds one
    Public DefaultValue As Boolean = True
    Public ExtraControls As New List(Of ExtraControl)

    ''' <summary>
    ''' A further setting of a service, shown beside its check box. Its value is saved as
    ''' serviceName_name when HasValue.
    ''' </summary>
    Public Class ExtraControl
        Public name As String
        Public HasValue As Boolean
        Public defaultValue As Object
        Public control As Control

        Public Property value() As Object
            Get
                If TypeOf control Is CheckBox Then
                    Return CType(control, CheckBox).Checked
                End If
                Return control.Text
            End Get
            Set(ByVal newValue As Object)
                If TypeOf control Is CheckBox Then
                    CType(control, CheckBox).Checked = newValue
                Else
                    control.Text = newValue
                End If
            End Set
        End Property
    End Class

    Public Sub New()
        budgetTxt = New TextBox
        budgetTxt.Width = 80
    End Sub

    Public Sub AddExistingControl(ByVal extra As ExtraControl)
        ExtraControls.Add(extra)
    End Sub
End Class
