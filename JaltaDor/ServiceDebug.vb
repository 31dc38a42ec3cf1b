''' <summary>
''' Collects why a patient passed or failed each criterion of a service, and shows it in a window:
''' each trigger of the patient, its criteria with pass or fail, and the events with their reasons.
''' </summary>
Public Class ServiceDebug
    Private service As String
    ''' <summary>
    ''' Entries waiting to be shown. addPatient appends to this list and ShowPatient removes a
    ''' patient's entries once their tree is built, so showing the same patient again needs fresh
    ''' addPatient calls.
    ''' </summary>
    Private patients As New List(Of DebugPatient)

    Public Sub New(ByVal serviceName As String)
        service = serviceName
    End Sub

    ''' <summary>
    ''' Each call adds a separate entry, even for a key already present, so two calls for one
    ''' patient give two trigger nodes in the same window.
    ''' </summary>
    Public Function addPatient(ByVal PatientKey As String, ByVal TriggerDate As Date, ByVal Trigger As String) As DebugPatient
        Dim p As New DebugPatient With {.PatientKey = PatientKey, .TriggerDate = TriggerDate, .Trigger = Trigger}
        patients.Add(p)
        Return p
    End Function

    ''' <summary>Shows the entries collected for the patient, then forgets them.</summary>
    Public Function ShowPatient(ByVal PatientKey As String) As Form
        Dim window As New Form With {.Text = "Patient debugger - " & service, .Size = New Size(760, 480)}
        Dim tree As New TreeView With {.Dock = DockStyle.Fill}
        ' FindAll keeps the list's order, so triggers appear in the order addPatient received
        ' them.
        For Each p As DebugPatient In patients.FindAll(Function(x) x.PatientKey = PatientKey)
            Dim pNode As TreeNode = tree.Nodes.Add("Trigger " & p.Trigger & " on " & p.TriggerDate.ToString("dd/MM/yyyy"))
            For Each c As debugCriteria In p.Criteria
                Dim cNode As TreeNode = pNode.Nodes.Add(c.Name & ": " & If(c.passed, "Passed", "Not met"))
                cNode.ForeColor = If(c.passed, Color.DarkGreen, Color.Red)
                cNode.ToolTipText = c.Where
                For Each ev As String In c.Events
                    cNode.Nodes.Add(ev)
                Next
                ' Gives a criterion with no events a child node, so an empty criterion can be told
                ' apart from a collapsed one.
                If c.Events.Count = 0 Then cNode.Nodes.Add("No entries recorded")
            Next
        Next
        ' Removal comes after the tree is built, so the window keeps its nodes while the list no
        ' longer holds this patient's entries.
        patients.RemoveAll(Function(x) x.PatientKey = PatientKey)
        tree.ExpandAll()
        window.Controls.Add(tree)
        window.Show()
        Return window
    End Function

    Public Class DebugPatient
        Public PatientKey As String
        Public TriggerDate As Date
        Public Trigger As String
        Public ReadOnly Criteria As New List(Of debugCriteria)

        Public Function newCriteria(ByVal name As String, ByVal where As String) As debugCriteria
            Dim c As New debugCriteria With {.Name = name, .Where = where}
            Criteria.Add(c)
            Return c
        End Function
    End Class

    Public Class debugCriteria
        Public Name As String
        Public Where As String
        Public passed As Boolean
        Public ReadOnly Events As New List(Of String)

        Public Sub addEvent(ByVal ReadCode As String, ByVal EventDate As Date, ByVal Value As String, ByVal Source As String, ByVal Reason As String)
            ' The Value part appears only when Value is not empty. For example, a Value of 12
            ' gives " (12)" after the code, and an empty Value adds nothing before the bracketed
            ' Source.
            Events.Add(EventDate.ToString("dd/MM/yyyy") & " " & ReadCode & If(Value = "", "", " (" & Value & ")") & " [" & Source & "]: " & Reason)
        End Sub
    End Class
End Class
