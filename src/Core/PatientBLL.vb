Imports System.Data

Namespace Cylaza.Mediware.CAS.Core
    Public Class PatientBLL
        ' "ExistAdmn" while the patient's admission from that visit and doctor has no discharge date, else "".
        Public Function PatientCheckAdmition(ByVal doCode As String, ByVal ptNo As String, ByVal visitNo As String) As String
            Dim openAdmissions As DataTable = Query("SELECT 1 FROM IP_ADMISSIONS" &
                " WHERE DO_CODE = @p0 AND PT_NO = @p1 AND VISIT_NO = @p2 AND DISCHARGE_DATE IS NULL", doCode, ptNo, visitNo)
            Return If(openAdmissions.Rows.Count > 0, "ExistAdmn", "")
        End Function
    End Class
End Namespace
