Namespace Cylaza.Mediware.CAS.Domain
    ' Created by the page and not used further.
    Public Class IPConsultDto
    End Class
End Namespace
