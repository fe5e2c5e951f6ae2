' Stand-in for Crystal Reports (CrystalDecisions.*), which no registry here serves. Placeholder: filled by the stubs issue.
Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
    End Class
End Namespace
Namespace CrystalDecisions.Shared
    Friend Class SharedPlaceholder
    End Class
End Namespace
