Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

' Test data in the site's database; rows that other parts of the hospital's system write go in through Database.Query.
Module TestDatabase
    ' A new note, saved as the page method saves it.
    Sub SaveNote(ByVal patient As String, ByVal extSlno As String, ByVal doCode As String, ByVal progressDate As Date, ByVal note As String)
        Call New OutPatientBLL().EmpanelledPatientProgressNotes(New EmpanelledProgressDto With {
            .PT_NO = patient, .EXTSLNO = extSlno, .DO_CODE = doCode, .REF_DOCODE = "", .PROGRESSDATE = progressDate, .PROGRESSNOTE = note, .PROGSLNO = ""})
    End Sub

    ' A patient number that no other test or earlier run has used.
    Function NewPatientNo(ByVal job As String) As String
        Return job & "-" & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function
End Module
