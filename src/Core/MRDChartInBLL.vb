Namespace Cylaza.Mediware.CAS.Core
    ' Charts coming back to the chart room.
    Public Class MRDChartInBLL
        ' "Y" when the patient is registered in that hospital, else "N".
        Public Function CheckPtno(ByVal ptno As String, ByVal hocode As String) As String
            If Db.GetTable("SELECT pt_no FROM patient WHERE pt_no = @p0 AND ho_code = @p1", ptno, hocode).Rows.Count > 0 Then
                Return "Y"
            End If
            Return "N"
        End Function
    End Class
End Namespace
