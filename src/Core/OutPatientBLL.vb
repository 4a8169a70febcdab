Imports System.Data
Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core
    Public Class OutPatientBLL
        ' The notes of one patient's empanelment with one doctor, newest first: all of them for slno 0, else only that note.
        Public Function GetEmpanelledPatientProgressNotes(ByVal ptNo As String, ByVal extSlno As String, ByVal doCode As String, ByVal slno As Integer) As DataTable
            Return Query("SELECT ED_SLNO, DO_CODE, EDD_DATE, EDC_NOTES FROM EMPANELLED_PROGRESS_NOTES" &
                         " WHERE PT_NO = @p0 AND EXTSLNO = @p1 AND DO_CODE = @p2 AND (@p3 = 0 OR ED_SLNO = @p3)" &
                         " ORDER BY EDD_DATE DESC, ED_SLNO DESC", ptNo, extSlno, doCode, slno)
        End Function

        ' Adds the note when PROGSLNO is empty, else changes the note that PROGSLNO names.
        Public Sub EmpanelledPatientProgressNotes(ByVal progressNote As EmpanelledProgressDto)
            With progressNote
                If String.IsNullOrEmpty(.PROGSLNO) Then
                    Query("INSERT INTO EMPANELLED_PROGRESS_NOTES (PT_NO, EXTSLNO, DO_CODE, REF_DOCODE, EDD_DATE, EDC_NOTES)" &
                          " VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", .PT_NO, .EXTSLNO, .DO_CODE, .REF_DOCODE, .PROGRESSDATE, .PROGRESSNOTE)
                Else
                    Query("UPDATE EMPANELLED_PROGRESS_NOTES SET EDD_DATE = @p0, EDC_NOTES = @p1, REF_DOCODE = @p2 WHERE ED_SLNO = @p3",
                          .PROGRESSDATE, .PROGRESSNOTE, .REF_DOCODE, CInt(.PROGSLNO))
                End If
            End With
        End Sub
    End Class
End Namespace
