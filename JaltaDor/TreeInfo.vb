''' <summary>Image indexes in treeImageList that the services use.</summary>
Public Enum TreeIcon
    Dash = 0
    Rectangle = 12
    Cross = 13
    Symbol = 33
End Enum

''' <summary>The patient a result node is about.</summary>
Public Class Patient
    Public PatientKey As String
    Public CHINumber As String
    Public Surname As String
    Public Forename As String
    Public DateOfBirth As Date
End Class

''' <summary>The tag of a result node: the patient, the service, what the node allows and its tooltip.</summary>
Public Class TreeInfo
    Inherits Patient

    Public ServiceName As String
    Public AllowDebug As Boolean
    Public AllowForceClaim As Boolean
    Public ToolTipTitle As String = ""
    Public ToolTipText As String = ""

    Public Sub New()
    End Sub

    ''' <summary>Takes the patient from an audit table row.</summary>
    Public Sub New(ByVal row As DataRow, ByVal service As String)
        PatientKey = row("PatientKey").ToString
        CHINumber = row("CHINumber").ToString
        Surname = row("Surname").ToString
        Forename = row("Forename").ToString
        If Not IsDBNull(row("DateOfBirth")) Then DateOfBirth = CDate(row("DateOfBirth"))
        ServiceName = service
    End Sub

    Public Function Clone() As TreeInfo
        Return CType(MemberwiseClone(), TreeInfo)
    End Function

    ''' <summary>"Surname, Forename (dd/MM/yyyy)", then the date when one is given, then suffix.</summary>
    Public Function NodeText(ByVal EventDate As Date, ByVal suffix As String) As String
        Dim text As String = Surname & ", " & Forename & " (" & DateOfBirth.ToString("dd/MM/yyyy") & ")"
        If EventDate <> #12:00:00 AM# Then text &= " " & EventDate.ToString("dd/MM/yyyy")
        Return text & suffix
    End Function
End Class
