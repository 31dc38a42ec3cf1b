''' <summary>
''' Named groups of codes. A code ending in % matches every code it starts. GetWhere gives a
''' filter that works both in DataTable.Select and in the SQL of the fetch.
''' </summary>
Public Class readCodeList
    Private groups As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)

    Public Sub Add(ByVal group As String, ByVal ParamArray codes() As String)
        If Not groups.ContainsKey(group) Then groups.Add(group, New List(Of String))
        groups(group).AddRange(codes)
    End Sub

    Public Function GetWhere(ByVal group As String, Optional ByVal field As String = "ReadCode") As String
        If Not groups.ContainsKey(group) Then Return "1 = 0"
        Return Filter(groups(group), field)
    End Function

    ''' <summary>The filter of the group "Trigger", which selects the service's patients.</summary>
    Public Function GetTriggerWhere(Optional ByVal field As String = "Readcode") As String
        Return GetWhere("Trigger", field)
    End Function

    ''' <summary>Every code of every group, for fetching the criteria once.</summary>
    Public Function GetAllWhere(Optional ByVal field As String = "ReadCode") As String
        Dim all As New List(Of String)
        For Each codes As List(Of String) In groups.Values
            all.AddRange(codes)
        Next
        Return Filter(all, field)
    End Function

    Private Function Filter(ByVal codes As List(Of String), ByVal field As String) As String
        If codes.Count = 0 Then Return "1 = 0"
        Dim parts As New List(Of String)
        For Each code As String In codes.Distinct
            parts.Add(field & If(code.EndsWith("%"), " LIKE '", " = '") & code.Replace("'", "''") & "'")
        Next
        Return "(" & String.Join(" OR ", parts) & ")"
    End Function
End Class

''' <summary>A list of care values; no service of this program fills one.</summary>
Public Class CareValueList
End Class
