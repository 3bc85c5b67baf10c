Namespace Cylaza.Mediware.CAS.Domain
    ' Search criteria of the larger program; the page only creates one.
    Public Class Criteria
    End Class
End Namespace
