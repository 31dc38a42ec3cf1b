''' <summary>The Alcohol BI payment report over the service's audit table.</summary>
Public Class lo_Alcohol_Payment_New
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        DeclareParameters("BIPayment", "PracticeName", "PracticeCode", "AuditStart", "AuditEnd", "MonthlyAudit")
    End Sub
End Class
