Namespace Cylaza.Mediware.CAS.Domain
    ' The MRD settings row.
    Public Class MRDSettingsDto
        Public Property DirectChartIssueOnly As Boolean
    End Class
End Namespace
