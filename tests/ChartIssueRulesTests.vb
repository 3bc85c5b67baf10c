Imports Xunit
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

' The rules the jobs rest on: save, edit and cancel of an issue, with the chart out and back in the room.
Public Class ChartIssueRulesTests
    Private ReadOnly bll As MRDChartIssueBLL = New MRDChartIssueBLL()

    ''' <summary>
    ''' The edit and the cancel both write this same audit row, so after the edit one row has
    ''' apc_after '(Casualty)Recheck', and after the cancel the patient has two.
    ''' </summary>
    Private Shared Function Audit(ByVal ptno As String) As ApplogDto
        Return New ApplogDto() With {.APC_MODULE = "OP", .APC_DOCNO = ptno, .APD_DOCDATE = Date.Now, .APC_TYPE = "RECORD REQUISITION",
                                     .APC_BEFORE = "(Out Patient Department)Review", .APC_ACTION = "M", .APC_AFTER = "(Casualty)Recheck",
                                     .PT_NO = ptno, .US_CODE = "ADMIN", .CREATED_US_CODE = "ADMIN", .apc_mhcode = "1"}
    End Function

    <Fact>
    Public Sub SaveEditAndCancelAnIssue()
        Dim ptno As String = NewPatient()
        Dim issue As MRDChartIssueDto = New MRDChartIssueDto() With {.PTNO = ptno, .RRDDATE = New Date(2026, 12, 15, 10, 30, 0), .RRCDESC = "Review",
            .RRCREQBY = "Dr. Rao", .RRCTAKEN = "Nurse Asha", .RRCCANCEL = "", .RRCCHATOUTSTATUS = "Y", .OUCODE = "OPD", .USCODE = "ADMIN", .RRCMHCODE = "1"}
        ' Mode S writes no audit row, so an empty ApplogDto is enough.
        Assert.True(bll.SaveChartIssue(issue, New ApplogDto(), "S"))
        Dim out As DataTable = bll.CheckChartin(ptno)
        Assert.Equal(1, out.Rows.Count)
        ' The number is assigned by the database and read back here; it goes on as text because
        ' ChartIssueDetails casts it.
        Dim rrslno As String = out.Rows(0)("rr_slno").ToString()
        Dim details As DataTable = bll.ChartIssueDetails(rrslno)
        ' Upper-case names work because DataRow lookup by column name falls back to a
        ' case-insensitive match.
        Assert.Equal("Out Patient Department", details.Rows(0)("OUC_DESC"))
        Assert.Equal("Dr. Rao", details.Rows(0)("RRC_REQBY"))
        Assert.Equal(New Date(2026, 12, 15, 10, 30, 0), details.Rows(0)("RRD_DATE"))

        ' No patient or date is set: the edit's UPDATE does not touch them.
        Dim edit As MRDChartIssueDto = New MRDChartIssueDto() With {.RRSLNO = CInt(rrslno), .RRCDESC = "Recheck", .RRCREQBY = "Dr. Nair",
            .RRCTAKEN = "Nurse Bina", .RRCCHATOUTSTATUS = "Y", .OUCODE = "CAS"}
        Assert.True(bll.SaveChartIssue(edit, Audit(ptno), "E"))
        details = bll.ChartIssueDetails(rrslno)
        Assert.Equal("Casualty", details.Rows(0)("OUC_DESC"))
        Assert.Equal("Recheck", details.Rows(0)("RRC_DESC"))
        Assert.Equal("Nurse Bina", details.Rows(0)("RRC_TAKEN"))
        Assert.Equal(1L, TestDb.Scalar("SELECT count(*) FROM app_log WHERE pt_no = @p0 AND apc_after = '(Casualty)Recheck'", ptno))

        Assert.True(bll.SaveChartIssue(New MRDChartIssueDto() With {.RRSLNO = CInt(rrslno)}, Audit(ptno), "D"))
        Assert.Equal("C", bll.ChartIssueDetails(rrslno).Rows(0)("RRC_CANCEL"))
        Assert.Equal(2L, TestDb.Scalar("SELECT count(*) FROM app_log WHERE pt_no = @p0", ptno))
        ' The issue is gone from CheckChartin though rrc_chatoutstatus is still 'Y'; only
        ' rrc_cancel = 'C' changed.
        Assert.Equal(0, bll.CheckChartin(ptno).Rows.Count)
    End Sub

    <Fact>
    Public Sub EditOfAnUnknownIssueWritesNothing()
        Dim ptno As String = NewPatient()
        ' RRSLNO -1 matches no row, so rows is 0: False is returned and no audit row is written.
        Assert.False(bll.SaveChartIssue(New MRDChartIssueDto() With {.RRSLNO = -1, .OUCODE = "CAS"}, Audit(ptno), "E"))
        Assert.Equal(0L, TestDb.Scalar("SELECT count(*) FROM app_log WHERE pt_no = @p0", ptno))
    End Sub
End Class
