Imports System.Configuration
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

' The site's database, as the tests reach it: rows that other parts of the hospital's system write go in directly.
Module TestDatabase
    Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("EMR").ConnectionString),
              command As New NpgsqlCommand(sql, connection)
            For index As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("p" & index, values(index))
            Next
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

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
