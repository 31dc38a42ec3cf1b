''' <summary>The Alcohol BI patients awaiting a follow-up, chosen by the record selection formula.</summary>
Public Class lo_Alcohol_Follow_Ups_New
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        DeclareParameters("PracticeName", "PracticeCode", "AuditStart", "AuditEnd")
    End Sub
End Class
