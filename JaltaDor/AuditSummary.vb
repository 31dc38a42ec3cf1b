''' <summary>The end of year audit summary: one line per service from RCData's Summary table.</summary>
Public Class AuditSummary
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        DeclareParameters("AuditRange", "ListSize", "PracticeName", "PracticeNumber", "ReportTitle")
    End Sub
End Class
