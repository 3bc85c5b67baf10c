Imports System.Web

Namespace Cylaza.Mediware.CAS.Core
    Public Class OPAdvanceBLL
        ' First month of the financial year of the signed-in hospital; 1 (January) when it is not known.
        Public Function GetHON_FMONTH() As Integer
            Dim dt As DataTable = Db.GetTable("SELECT hon_fmonth FROM hospital WHERE ho_code = @p0", HttpContext.Current.Session("HoCode"))
            If dt.Rows.Count > 0 Then
                Return CInt(dt.Rows(0)("hon_fmonth"))
            End If
            Return 1
        End Function
    End Class
End Namespace
