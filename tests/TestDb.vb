Imports Npgsql

' The tests' own rows in the test database (the connection string of App.config).
Public Module TestDb
    Public Function Connect() As NpgsqlConnection
        Dim conn As NpgsqlConnection = New NpgsqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ChartIssue").ConnectionString)
        conn.Open()
        Return conn
    End Function

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using conn As NpgsqlConnection = Connect()
            Using cmd As NpgsqlCommand = New NpgsqlCommand(sql, conn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ' A new patient of hospital "1" (name JOHN MATHEW, as in the sample data); returns the patient number.
    Public Function NewPatient() As String
        Dim ptno As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
        Scalar("INSERT INTO patient (pt_no, ho_code, sa_code, ptc_ptname, ptc_sex, ptd_dob, ptn_yearage, ptn_monthage, ptn_dayage, " &
               "ptc_loadd1, ptc_loadd2, ptc_loadd3, ptc_loadd4, ptc_mobile, ptc_lopin) SELECT @p0, ho_code, sa_code, ptc_ptname, ptc_sex, " &
               "ptd_dob, ptn_yearage, ptn_monthage, ptn_dayage, ptc_loadd1, ptc_loadd2, ptc_loadd3, ptc_loadd4, ptc_mobile, ptc_lopin " &
               "FROM patient WHERE pt_no = 'P1001'", ptno)
        Return ptno
    End Function

    ' An issue of the patient's chart to outlet OPD, still out; returns its number.
    Public Function NewIssue(ByVal ptno As String) As Integer
        Return CInt(Scalar("INSERT INTO chart_issue (pt_no, rrd_date, rrc_desc, rrc_reqby, rrc_taken, ou_code, us_code, rrc_mhcode) " &
                           "VALUES (@p0, now(), 'Review', 'Dr. Rao', 'Nurse Asha', 'OPD', 'ADMIN', '1') RETURNING rr_slno", ptno))
    End Function
End Module
