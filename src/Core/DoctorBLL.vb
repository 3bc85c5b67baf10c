Namespace Cylaza.Mediware.CAS.Core
    ' Doctors of the larger program; the page only creates one.
    Public Class DoctorBLL
    End Class
End Namespace
