Namespace Cylaza.Mediware.CAS.Domain
    ' One progress note of an empanelled patient, as the page method hands it to OutPatientBLL.
    Public Class EmpanelledProgressDto
        Public Property PT_NO As String
        Public Property DO_CODE As String
        Public Property REF_DOCODE As String
        Public Property EXTSLNO As String
        Public Property PROGRESSDATE As Date
        Public Property PROGRESSNOTE As String
        ' Empty for a new note, else the ED_SLNO of the note to change.
        Public Property PROGSLNO As String
    End Class
End Namespace
