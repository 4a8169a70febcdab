Imports System.Globalization
Imports System.IO
Imports System.Web

Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction
        ' Reads text written exactly in format; text that does not fit throws.
        Public Sub ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String)
            ' Exact match in the invariant culture: "03/03/2026 10:00 AM" parses with "dd/MM/yyyy
            ' hh:mm tt", while an empty string throws FormatException.
            value = Date.ParseExact(text, format, CultureInfo.InvariantCulture)
        End Sub

        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            ' The invariant culture keeps "/" and the AM/PM designators fixed whatever the server
            ' culture.
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ' Appends a dated entry to App_Data/ErrorLog.txt in the site's folder.
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal additionalInfo1 As String, ByVal additionalInfo2 As String)
            ' The folder sits under the site root, and CreateDirectory does nothing when it
            ' already exists. Each entry puts the timestamp and message on one line, the exception
            ' text on the next, then the two extra strings separated by a space.
            Dim folder As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data")
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"),
                               String.Format("{0:yyyy-MM-dd HH:mm:ss} {1}{5}{2}{5}{3} {4}{5}", Date.Now, message, ex, additionalInfo1, additionalInfo2, Environment.NewLine))
        End Sub
    End Class
End Namespace
