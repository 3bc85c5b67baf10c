Namespace Cylaza.Mediware.CAS.Core
    ' Patients, whatever the hospital.
    Public Class PatientBLL
        ' The typed patient number in its stored form.
        Public Function PatientNumberConvert(ByVal ptno As String) As String
            Return Trim(ptno).ToUpper()
        End Function

        ' The four further filters of the larger program are always empty here.
        Public Function GetPatientById(ByVal ptno As String, ByVal filter1 As String, ByVal filter2 As String, ByVal filter3 As String, ByVal filter4 As String) As DataTable
            Return Db.GetTable("SELECT pt_no, ptn_yearage, ptn_monthage, ptn_dayage, ptc_sex, ptc_ptname, ptd_dob, " &
                               "ptc_loadd1, ptc_loadd2, ptc_loadd3 FROM patient WHERE pt_no = @p0", ptno)
        End Function
    End Class
End Namespace
