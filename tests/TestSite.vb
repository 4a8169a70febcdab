Imports System.Collections.Generic
Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization

' The running site, over HTTP as the browser reaches it; its address is EMR_SITE_URL, by default http://127.0.0.1:8080/.
Module TestSite
    Private ReadOnly Client As New HttpClient With {
        .BaseAddress = New Uri(If(Environment.GetEnvironmentVariable("EMR_SITE_URL"), "http://127.0.0.1:8080/"))}

    ' The log file that the site's GenFunction.AddToLogFile writes.
    Public ReadOnly LogFile As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src", "App_Data", "ErrorLog.txt"))

    Function PageUrl(ByVal patient As String, Optional ByVal admitStatus As String = "") As String
        Return "EMR/EmpanelledDailyNotes.aspx?PT_No=" & patient & "&DoCode=D1&extslno=E1&VisitNo=V1&AdmitDate=01/02/2026%2010:00%20AM&admitstatus=" & admitStatus
    End Function

    Function OpenPage(ByVal url As String) As String
        Return Client.GetStringAsync(url).Result
    End Function

    ' The page method, called as the page's script calls it; returns the answer's text.
    Function SaveThroughPage(ByVal patient As String, ByVal progresDate As String, ByVal notes As String, ByVal progSlno As String) As String
        Dim paramData As New Dictionary(Of String, String) From {
            {"PTNo", patient}, {"DocCode", "D1"}, {"RefDocode", ""}, {"EacSlno", "E1"},
            {"ProgresDate", progresDate}, {"ProgressNotes", notes}, {"ProgSlno", progSlno}}
        Dim body As String = New JavaScriptSerializer().Serialize(New Dictionary(Of String, Object) From {{"paramData", paramData}})
        Using response As HttpResponseMessage = Client.PostAsync("EMR/EmpanelledDailyNotes.aspx/EmpanellledProgressNote",
                                                                  New StringContent(body, Encoding.UTF8, "application/json")).Result
            Return response.Content.ReadAsStringAsync().Result
        End Using
    End Function

    ' The async postback of btnCancel from the page that url gave, with hdnIrnSlno set; returns the answer's text.
    Function CancelThroughPage(ByVal url As String, ByVal page As String, ByVal irnSlno As String) As String
        Dim fields As New Dictionary(Of String, String) From {
            {"ScriptManager1", "UpdatePanel1|btnCancel"}, {"__EVENTTARGET", "btnCancel"}, {"__EVENTARGUMENT", ""}, {"__ASYNCPOST", "true"},
            {"hdnIrnSlno", irnSlno}}
        For Each hidden As String In {"__VIEWSTATE", "__EVENTVALIDATION"}
            fields(hidden) = Regex.Match(page, "id=""" & hidden & """ value=""([^""]*)""").Groups(1).Value
        Next
        Using request As New HttpRequestMessage(HttpMethod.Post, url) With {.Content = New FormUrlEncodedContent(fields)}
            request.Headers.Add("X-MicrosoftAjax", "Delta=true")
            Using response As HttpResponseMessage = Client.SendAsync(request).Result
                Return response.Content.ReadAsStringAsync().Result
            End Using
        End Using
    End Function

    ' The ED_SLNO of each note in the page's list of progress times, in the list's order.
    Function ListedNotes(ByVal page As String) As String()
        Return Regex.Matches(page, "data-IrnSlno=(\d+)").Cast(Of Match)().Select(Function(found) found.Groups(1).Value).ToArray()
    End Function
End Module
