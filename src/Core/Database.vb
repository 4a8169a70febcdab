Imports System.Configuration
Imports System.Data
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ' The site's database, named by the connection string "EMR" in Web.config.
    Friend Module Database
        ' Runs one statement whose parameters @p0, @p1, … take the values in their order; returns the rows it gives.
        Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim table As New DataTable
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("EMR").ConnectionString),
                  adapter As New NpgsqlDataAdapter(sql, connection)
                For index As Integer = 0 To values.Length - 1
                    adapter.SelectCommand.Parameters.AddWithValue("p" & index, values(index))
                Next
                adapter.Fill(table)
            End Using
            Return table
        End Function
    End Module
End Namespace
