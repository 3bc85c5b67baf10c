Namespace Cylaza.Mediware.CAS.Domain
    ' A doctor of the larger program; the page only creates one.
    Public Class DoctorDto
    End Class
End Namespace
