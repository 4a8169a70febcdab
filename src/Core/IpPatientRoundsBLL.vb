Namespace Cylaza.Mediware.CAS.Core
    ' Created by the page and not used further.
    Public Class IpPatientRoundsBLL
    End Class
End Namespace
