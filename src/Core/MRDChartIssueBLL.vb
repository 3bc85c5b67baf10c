Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ' Chart issues: look-ups for the page and the save of an issue, its edit and its cancellation.
    Public Class MRDChartIssueBLL
        ''' <summary>
        ''' Uses the database server's current_date, so the chart date follows the database clock
        ''' rather than the web server's.
        ''' </summary>
        Public Function GetChartDate() As Date
            Return CDate(Db.GetTable("SELECT current_date").Rows(0)(0))
        End Function

        ' The patient registered under that number in that hospital.
        Public Function GetPatient(ByVal ptno As String, ByVal hocode As String) As DataTable
            ' The inner join on hospital drops a patient whose ho_code has no hospital row; the
            ' left join keeps a patient with no salutation, with sac_alias then DBNull.
            Return Db.GetTable("SELECT p.pt_no, h.hoc_path AS path, p.ptc_photo AS ptphoto, s.sac_alias, p.ptc_ptname, " &
                               "p.ptn_yearage, p.ptn_monthage, p.ptn_dayage, p.ptc_loadd1, p.ptc_loadd2, p.ptc_loadd3, p.ptc_loadd4, " &
                               "p.ptc_mobile, p.ptc_lopin, p.ptc_sex, p.ptd_dob " &
                               "FROM patient p JOIN hospital h ON h.ho_code = p.ho_code LEFT JOIN salutation s ON s.sa_code = p.sa_code " &
                               "WHERE p.pt_no = @p0 AND p.ho_code = @p1", ptno, hocode)
        End Function

        ' The patient's issues whose chart is still out and that are not cancelled.
        Public Function CheckChartin(ByVal ptno As String) As DataTable
            ' rrc_cancel <> 'C' is not true for NULL, so rows with a NULL rrc_cancel are left out;
            ' this is why it matters that SaveChartIssue stores '' rather than NULL when RRCCANCEL
            ' is Nothing.
            Return Db.GetTable("SELECT rr_slno, rrd_date, ou_code FROM chart_issue " &
                               "WHERE pt_no = @p0 AND rrc_chatoutstatus = 'Y' AND rrc_cancel <> 'C'", ptno)
        End Function

        ''' <summary>
        ''' rrslno comes as text and is cast in SQL, so a non-numeric value fails in the database;
        ''' the inner joins return no row when the patient or outlet row is missing.
        ''' </summary>
        Public Function ChartIssueDetails(ByVal rrslno As String) As DataTable
            Return Db.GetTable("SELECT c.pt_no, s.sac_alias, p.ptc_ptname, p.ptc_loadd1, p.ptc_loadd2, p.ptc_loadd3, p.ptc_loadd4, " &
                               "p.ptn_yearage, p.ptn_monthage, p.ptn_dayage, p.ptc_mobile, p.ptc_lopin, o.ouc_desc, c.ou_code, " &
                               "c.rrc_reqby, c.rrc_desc, c.rrc_taken, c.rrd_date, c.rrc_cancel " &
                               "FROM chart_issue c JOIN patient p ON p.pt_no = c.pt_no JOIN outlet o ON o.ou_code = c.ou_code " &
                               "LEFT JOIN salutation s ON s.sa_code = p.sa_code WHERE c.rr_slno = CAST(@p0 AS integer)", rrslno)
        End Function

        ' The outlets (or departments) of that hospital.
        Public Function GetOutlets(ByVal hocode As String) As DataTable
            ' Ordered by description, so lists built from it come out alphabetical.
            Return Db.GetTable("SELECT ou_code, ouc_desc FROM outlet WHERE ho_code = @p0 ORDER BY ouc_desc", hocode)
        End Function

        ' mode "S" inserts the issue; "E" updates it and "D" marks it cancelled, each with its audit row.
        ' True when the issue was written.
        Public Function SaveChartIssue(ByVal chartIssue As MRDChartIssueDto, ByVal applog As ApplogDto, ByVal mode As String) As Boolean
            ' rows holds only the chart_issue statement's count; it decides both whether the audit
            ' row is written and the return value.
            Dim rows As Integer = 0
            Using conn As NpgsqlConnection = Db.Connect()
                Using tran As NpgsqlTransaction = conn.BeginTransaction()
                    ' An unknown mode runs no statement: rows stays 0, an empty transaction is
                    ' committed and False is returned.
                    If mode = "S" Then
                        ' rr_slno is not listed, so the database assigns it; a Nothing RRCCANCEL
                        ' is stored as '' so CheckChartin's <> 'C' test can see the new row.
                        rows = Db.NewCommand(conn, "INSERT INTO chart_issue (pt_no, rrd_date, rrc_desc, rrc_reqby, rrc_taken, rrc_cancel, " &
                                             "rrc_chatoutstatus, ou_code, us_code, rrc_mhcode) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)",
                                             {chartIssue.PTNO, chartIssue.RRDDATE, chartIssue.RRCDESC, chartIssue.RRCREQBY, chartIssue.RRCTAKEN,
                                              If(chartIssue.RRCCANCEL, ""), chartIssue.RRCCHATOUTSTATUS, chartIssue.OUCODE, chartIssue.USCODE,
                                              chartIssue.RRCMHCODE}).ExecuteNonQuery()
                    ElseIf mode = "E" Then
                        ' @p0 is RRSLNO though it sits last in the SQL, because names come from
                        ' array order; pt_no, rrd_date, rrc_cancel and us_code are left as they
                        ' were.
                        rows = Db.NewCommand(conn, "UPDATE chart_issue SET rrc_desc = @p1, rrc_reqby = @p2, rrc_taken = @p3, " &
                                             "rrc_chatoutstatus = @p4, ou_code = @p5 WHERE rr_slno = @p0",
                                             {chartIssue.RRSLNO, chartIssue.RRCDESC, chartIssue.RRCREQBY, chartIssue.RRCTAKEN,
                                              chartIssue.RRCCHATOUTSTATUS, chartIssue.OUCODE}).ExecuteNonQuery()
                    ElseIf mode = "D" Then
                        ' Cancelling writes only the flag: the row stays, CheckChartin stops
                        ' listing it, and an already cancelled row still counts as one updated
                        ' row.
                        rows = Db.NewCommand(conn, "UPDATE chart_issue SET rrc_cancel = 'C' WHERE rr_slno = @p0",
                                             {chartIssue.RRSLNO}).ExecuteNonQuery()
                    End If
                    ' A save never writes an audit row, so its applog may be empty; an edit or
                    ' cancel that matched no row (rows = 0) writes none either.
                    If rows > 0 And mode <> "S" Then
                        Db.NewCommand(conn, "INSERT INTO app_log (apc_module, apc_docno, apd_docdate, apc_type, apc_before, apc_action, " &
                                      "apc_after, pt_no, us_code, created_us_code, apc_mhcode) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)",
                                      {applog.APC_MODULE, applog.APC_DOCNO, applog.APD_DOCDATE, applog.APC_TYPE, applog.APC_BEFORE,
                                       applog.APC_ACTION, applog.APC_AFTER, applog.PT_NO, applog.US_CODE, applog.CREATED_US_CODE,
                                       applog.apc_mhcode}).ExecuteNonQuery()
                    End If
                    tran.Commit()
                End Using
            End Using
            Return rows > 0
        End Function
    End Class
End Namespace
