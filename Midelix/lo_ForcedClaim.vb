''' <summary>The forced claim form for one patient, with the criteria the practice says were met.</summary>
Public Class lo_ForcedClaim
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        DeclareParameters("CHInumber", "ServiceName", "PracticeName", "Criteria")
    End Sub
End Class
