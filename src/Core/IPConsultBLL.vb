Namespace Cylaza.Mediware.CAS.Core
    ' Created by the page and not used further.
    Public Class IPConsultBLL
    End Class
End Namespace
