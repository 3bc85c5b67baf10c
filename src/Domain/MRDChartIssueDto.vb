Namespace Cylaza.Mediware.CAS.Domain
    ' One chart issue (a row of chart_issue).
    Public Class MRDChartIssueDto
        ''' <summary>
        ''' RRSLNO, default 0, picks the row for edit and cancel; a save ignores it and the database
        ''' assigns the number.
        ''' </summary>
        Public Property RRSLNO As Integer
        Public Property PTNO As String
        Public Property RRDDATE As Date
        Public Property RRCDESC As String
        Public Property RRCREQBY As String
        Public Property RRCTAKEN As String
        ''' <summary>
        ''' Nothing here is stored as '' on save.
        ''' </summary>
        Public Property RRCCANCEL As String
        Public Property RRCCHATOUTSTATUS As String
        Public Property OUCODE As String
        Public Property USCODE As String
        Public Property RRCMHCODE As String
    End Class
End Namespace
