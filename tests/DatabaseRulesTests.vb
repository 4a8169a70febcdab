Imports System.Data
Imports Cylaza.Mediware.CAS.Core
Imports Xunit

Public Class ProgressNotesListTests
    <Fact>
    Public Sub ListHoldsOnlyThatPatientEmpanelmentAndDoctorNewestFirst()
        ' One patient number for the whole test, from NewPatientNo with the prefix "LIST".
        Dim patient As String = NewPatientNo("LIST")
        SaveNote(patient, "E1", "D1", #1/3/2026 9:00:00 AM#, "older")
        SaveNote(patient, "E1", "D1", #1/4/2026 9:00:00 AM#, "newer")
        ' Each of these three notes differs from the first two in exactly one of patient,
        ' empanelment or doctor, and each is newer, so any that leaked in would appear at the top.
        SaveNote(NewPatientNo("LIST"), "E1", "D1", #1/5/2026 9:00:00 AM#, "another patient")
        SaveNote(patient, "E2", "D1", #1/5/2026 9:00:00 AM#, "another empanelment")
        SaveNote(patient, "E1", "D2", #1/5/2026 9:00:00 AM#, "another doctor")

        ' slno 0 asks for every note that matches.
        Dim notes As DataTable = New OutPatientBLL().GetEmpanelledPatientProgressNotes(patient, "E1", "D1", 0)

        Assert.Equal({"newer", "older"}, notes.Rows.Cast(Of DataRow)().Select(Function(row) row("EDC_NOTES").ToString()))
        ' Row 0 is the newest note, because the query sorts EDD_DATE descending.
        Assert.Equal(#1/4/2026 9:00:00 AM#, notes.Rows(0)("EDD_DATE"))
    End Sub
End Class

Public Class AdmissionCheckTests
    <Fact>
    Public Sub OpenAdmissionOfThatVisitAndDoctorIsExistAdmnUntilDischarged()
        Dim patient As String = NewPatientNo("ADMN")
        Dim check As New PatientBLL
        ' Before any admission row exists, the answer is "".
        Assert.Equal("", check.PatientCheckAdmition("D1", patient, "V1"))

        ' An admission with no DISCHARGE_DATE, so it counts as open.
        Query("INSERT INTO IP_ADMISSIONS (PT_NO, VISIT_NO, DO_CODE, ADMIT_DATE) VALUES (@p0, 'V1', 'D1', now())", patient)
        Assert.Equal("ExistAdmn", check.PatientCheckAdmition("D1", patient, "V1"))
        ' A different visit or a different doctor does not match.
        Assert.Equal("", check.PatientCheckAdmition("D1", patient, "V2"))
        Assert.Equal("", check.PatientCheckAdmition("D2", patient, "V1"))

        ' Setting the discharge date closes the admission.
        Query("UPDATE IP_ADMISSIONS SET DISCHARGE_DATE = now() WHERE PT_NO = @p0", patient)
        Assert.Equal("", check.PatientCheckAdmition("D1", patient, "V1"))
    End Sub
End Class
