Imports System.IO
Imports Cylaza.Mediware.CAS.Core
Imports Xunit

Public Class OpenJobTests
    <Fact>
    Public Sub OpenShowsNewestNoteAndBothTimesAndLocksAnAdmittedPatient()
        Dim patient As String = NewPatientNo("OPEN")
        SaveNote(patient, "E1", "D1", #2/1/2026 8:15:00 AM#, "first note")
        SaveNote(patient, "E1", "D1", #2/2/2026 9:30:00 PM#, "second note")

        ' First open of the page after two notes; the newest one fills TxtDate and TxtRemarks.
        Dim page As String = OpenPage(PageUrl(patient))
        Assert.Contains("value=""02/02/2026 09:30 PM""", page)
        Assert.Contains(">second note</textarea>", page)
        ' TxtDate shows dd/MM/yyyy hh:mm tt, while the date list shows "dd MMM yyyy hh:mm tt" with
        ' IPMenuActive only on the newest entry.
        Assert.Matches("<li class='IPMenuActive' [^>]*><span class='DClass'>02 Feb 2026 09:30 PM</span>", page)
        Assert.Matches("<li  [^>]*><span class='DClass'>01 Feb 2026 08:15 AM</span>", page)
        ' ListedNotes(page)(0) is the first listed note's number, which the page also writes into
        ' hdnIrnSlno.
        Assert.Contains("id=""hdnIrnSlno"" type=""hidden"" value=""" & ListedNotes(page)(0) & """", page)
        ' With no open admission, nothing is disabled.
        Assert.DoesNotContain(".attr('disabled', 'disabled')", page)

        Query("INSERT INTO IP_ADMISSIONS (PT_NO, VISIT_NO, DO_CODE, ADMIT_DATE) VALUES (@p0, 'V1', 'D1', now())", patient)
        ' Once an admission with no discharge date exists, the page disables New, the fields,
        ' Cancel and Save.
        Assert.Contains("$('#btnNew,#TxtDate,#TxtRemarks,#btnCancel,#btSave').attr('disabled', 'disabled')", OpenPage(PageUrl(patient)))
    End Sub
End Class

Public Class SaveJobTests
    <Fact>
    Public Sub EmptyProgSlnoAddsANoteAndAProgSlnoEditsThatNote()
        Dim patient As String = NewPatientNo("SAVE")
        ' "{"d":true}" is the JSON answer of the page method. An empty ProgSlno adds a note.
        Assert.Equal("{""d"":true}", SaveThroughPage(patient, "03/03/2026 10:00 AM", "added note", ""))
        Dim page As String = OpenPage(PageUrl(patient))
        Assert.Contains(">added note</textarea>", page)

        ' Passing the listed note's number edits that note: the new date and text show, and the
        ' list still holds only one note.
        Assert.Equal("{""d"":true}", SaveThroughPage(patient, "03/03/2026 11:45 AM", "edited note", ListedNotes(page)(0)))
        page = OpenPage(PageUrl(patient))
        Assert.Contains("value=""03/03/2026 11:45 AM""", page)
        Assert.Contains(">edited note</textarea>", page)
        Assert.Single(ListedNotes(page))
    End Sub

    <Fact>
    Public Sub EmptyProgresDateSavesNothingAnswersFalseAndIsLogged()
        Dim patient As String = NewPatientNo("SAVE")
        ' Records the log length before the call, so only the text this save appends is read.
        Dim logged As Long = If(File.Exists(LogFile), New FileInfo(LogFile).Length, 0)

        ' An empty date answers false.
        Assert.Equal("{""d"":false}", SaveThroughPage(patient, "", "never saved", ""))

        ' Nothing is stored for the patient.
        Assert.Empty(ListedNotes(OpenPage(PageUrl(patient))))
        Dim entry As String = File.ReadAllText(LogFile).Substring(CInt(logged))
        Assert.Contains("Method : EmpanellledProgressNote , Exception: ", entry)
        Assert.Contains("FormatException", entry)
    End Sub
End Class

Public Class CancelJobTests
    <Fact>
    Public Sub CancelReloadsTheChosenNoteAndLocksAllOrOnlyTheFields()
        Dim patient As String = NewPatientNo("CANCEL")
        SaveNote(patient, "E1", "D1", #4/1/2026 7:00:00 AM#, "older note")
        SaveNote(patient, "E1", "D1", #4/2/2026 7:00:00 AM#, "newer note")

        ' Runs once without admitstatus and once with "Y", against the same two notes.
        For Each admitStatus As String In {"", "Y"}
            Dim url As String = PageUrl(patient, admitStatus)
            Dim page As String = OpenPage(url)
            ' ListedNotes(page)(1) is the older note.
            Dim older As String = ListedNotes(page)(1)
            Dim panel As String = CancelThroughPage(url, page, older)

            ' The cancel answer is a partial-update response for UpdatePanel1, showing the older
            ' note's date, text and active list item.
            Assert.Contains("|updatePanel|UpdatePanel1|", panel)
            Assert.Contains("value=""01/04/2026 07:00 AM""", panel)
            Assert.Contains(">older note</textarea>", panel)
            Assert.Contains("<li class='IPMenuActive'  data-IrnSlno=" & older & " ", panel)
            ' With "Y", New is disabled too and divDischarge is shown. Otherwise only the fields,
            ' Cancel and Save are disabled, New and Edit are enabled, and divDischarge is hidden.
            If admitStatus = "Y" Then
                Assert.Contains("$('#btnNew,#TxtDate,#TxtRemarks,#btnCancel,#btSave').attr('disabled', 'disabled'); $('#divDischarge').show();", panel)
            Else
                Assert.Contains("$('#TxtDate,#TxtRemarks,#btnCancel,#btSave').attr('disabled', 'disabled');$('#btnNew,#btnEdit').removeAttr('disabled');$('#divDischarge').hide();", panel)
            End If
        Next
    End Sub
End Class
