Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core
    Public Class MRDSettingsBLL
        Public Function GetMRDSettngs() As MRDSettingsDto
            Dim settings As MRDSettingsDto = New MRDSettingsDto()
            Dim dt As DataTable = Db.GetTable("SELECT direct_chart_issue_only FROM mrd_settings LIMIT 1")
            ' With no mrd_settings row DirectChartIssueOnly keeps its default False; with several,
            ' LIMIT 1 without ORDER BY takes whichever row the database returns first.
            If dt.Rows.Count > 0 Then
                settings.DirectChartIssueOnly = CBool(dt.Rows(0)("direct_chart_issue_only"))
            End If
            Return settings
        End Function
    End Class
End Namespace
