Imports System.Configuration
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

    ' A patient number that no other test or earlier run has used.
    Function NewPatientNo(ByVal job As String) As String
        Return job & "-" & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function
End Module
