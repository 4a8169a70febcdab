Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Web
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Web.SessionState
Imports System.Text
Imports System.Math
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.IO
Imports System.Data.Common

''' <summary>
''' Displays and records daily progress notes for an empanelled patient. On the first request the
''' page checks admission status, fills the date and remarks boxes from one note
''' (Load_ProgressNotes), then builds a list of earlier note times (LoadPreviousProgressNotesDate).
''' The two loaders share hdnIrnSlno: the first stores the shown note's ED_SLNO and the list marks
''' that entry active, so they must run in that order. Saving goes through the shared page web
''' method, and Cancel reloads both loaders and resets which controls are enabled.
''' </summary>
Public Class EMR_EmpanelledDailyNotes
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents hidTxtPrepearedCode As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Holds the ED_SLNO of the note currently shown. It carries the selection across postbacks and
    ''' between the two loaders.
    ''' </summary>
    Protected WithEvents hdnIrnSlno As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnOpnKey As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ScriptManager1 As System.Web.UI.ScriptManager
    Protected WithEvents updateProgress1 As System.Web.UI.UpdateProgress
    Protected WithEvents hidProgSlno As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents IPDateSelDiv As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents TxtDate As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents TxtRemarks As System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents DivCarePlanIP As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents SummaryDiv As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnNew As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btSave As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnCancel As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents UpdatePanel1 As System.Web.UI.UpdatePanel
    Protected WithEvents ProgressNote As System.Web.UI.HtmlControls.HtmlForm


    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property
    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Copies the client's dictionary into an EmpanelledProgressDto and hands it to the business
    ''' layer. Dictionary.Item throws on a missing key, so every key read here must be sent. Any
    ''' failure is logged and the function returns False, which is the Boolean default.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
   Public Shared Function EmpanellledProgressNote(paramData As Dictionary(Of String, String)) As Boolean

        Dim result As Boolean
        Dim objOutPatBLL As OutPatientBLL = New OutPatientBLL
        Dim dtOPDetail As New DataTable
        Dim sbError As New StringBuilder
        Dim genFun As New GenFunction
        Dim objProgNoteDto As New EmpanelledProgressDto
        Try

            objProgNoteDto.PT_NO = paramData.Item("PTNo")
            objProgNoteDto.DO_CODE = paramData.Item("DocCode")

            objProgNoteDto.REF_DOCODE = paramData.Item("RefDocode")
            objProgNoteDto.EXTSLNO = paramData.Item("EacSlno")
            ' This format matches the one Load_ProgressNotes writes into TxtDate, so a date shown
            ' on the page can be sent back unchanged, e.g. "05/03/2024 02:30 PM".
            genFun.ConvertToDate(paramData.Item("ProgresDate"), objProgNoteDto.PROGRESSDATE, "dd/MM/yyyy hh:mm tt")
            objProgNoteDto.PROGRESSNOTE = paramData.Item("ProgressNotes")
            objProgNoteDto.PROGSLNO = paramData.Item("ProgSlno")
            objOutPatBLL.EmpanelledPatientProgressNotes(objProgNoteDto)
            ' Set only after the business call returns, so any exception leaves the result False.
            result = True
        Catch ex As Exception
            genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " +
                        HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

        Return result

    End Function

    ''' <summary>
    ''' With addScriptTag the script is wrapped in a document-ready handler so it runs after the DOM
    ''' exists. Registering through ScriptManager lets it run on UpdatePanel partial postbacks as
    ''' well as full ones.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If (addScriptTag = True) Then

            Script = "$(document).ready(function() {   " + Script + "});"


        End If
        ' ScriptManager keeps only one block per type and key. The timestamp plus a Rnd value
        ' gives each call its own key, so several RunScript calls in the same request are not
        ' dropped as duplicates.
        ScriptManager.RegisterClientScriptBlock(Me, [GetType](), _
                                                DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), _
                                                Script, True)
    End Sub

    ''' <summary>
    ''' All work happens only on the first request; later postbacks rely on the Cancel handler and
    ''' client script.
    ''' </summary>
    Protected Sub EMR_EmpanelledDailyNotes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objPatientBLL As New PatientBLL
        Dim dtOPDetail As New DataTable
        Dim sbError As New StringBuilder
        Dim admitstatus As String
        Try
            If Not IsPostBack Then
                admitstatus = objPatientBLL.PatientCheckAdmition(Request("DoCode"), Request("PT_No"), Request("VisitNo"))

                ' For an admitted patient every editing control is disabled and the discharge
                ' notice is shown.
                If admitstatus = "ExistAdmn" Then
                    RunScript("$('#btnNew,#TxtDate,#TxtRemarks,#btnCancel,#btSave').attr('disabled', 'disabled'); $('#divDischarge').show();", True)

                End If
                ' Must precede LoadPreviousProgressNotesDate, which reads the hdnIrnSlno value set
                ' here to pick the active list item.
                Load_ProgressNotes()
                LoadPreviousProgressNotesDate()
            End If
        Catch ex As Exception
            Dim genFun As New GenFunction
            genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " +
                        HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the "Select Progress Time" pop-up: a header with a close image, then a scrolling list
    ''' with one li per note. Each li carries data-IrnSlno and data-docode for client script. This
    ''' call passes 0 as the serial, unlike Load_ProgressNotes. When no rows come back, IPDateSelDiv
    ''' and the menu image are left as they were.
    ''' </summary>
    Private Sub LoadPreviousProgressNotesDate()
        Dim objInpatBLL As New InPatientBLL
        Dim objIpPatientRoundsBLL As New IpPatientRoundsBLL
        Dim objOutPatBLL As OutPatientBLL = New OutPatientBLL
        Dim genFun As New GenFunction
        Dim dtOPDetail As New DataTable
        Dim strHtml As String = ""
        Dim dycont As Integer

        Dim strIRNDATE As String = ""
        Dim strIPDATE As String = ""
        Dim strIPMenuRows As String = ""

        Try

            dtOPDetail = objOutPatBLL.GetEmpanelledPatientProgressNotes(Request("Pt_No"), Request("extslno"), Request("DoCode"), 0)

            If dtOPDetail.Rows.Count > 0 Then

                RunScript("$('#imgMenuSelector').show();", True)
                strHtml += "<h2 style='margin: 0px; padding: 5px; color: black; font-size: 14px; background-color:#ccc;border: 1px solid rgb(245, 228, 228);'>"
                strHtml += "Select Progress Time"
                strHtml += "<img id='btnCloseIPAdmission' src='../Img/whiteclose.png' style='cursor: pointer;"
                strHtml += "float: right; background-color: #d3471b;margin-top:-3px' /></h2>"
                strHtml += "<div id='progressinner' style='max-height:150px;overflow-y:auto'><ul style='padding-left: 0px; margin-top: 0px;'>"

                For dycont = 0 To dtOPDetail.Rows.Count - 1

                    strIPMenuRows = ""
                    ' A DBNull serial or doctor code becomes an empty attribute value rather than
                    ' throwing.
                    strIPMenuRows = strIPMenuRows & " data-IrnSlno=" & IIf(IsDBNull(dtOPDetail.Rows(dycont)("ED_SLNO")), "", dtOPDetail.Rows(dycont)("ED_SLNO"))
                    strIPMenuRows = strIPMenuRows & " data-docode=" & IIf(IsDBNull(dtOPDetail.Rows(dycont)("DO_CODE")), "", dtOPDetail.Rows(dycont)("DO_CODE"))

                    ' The row matching hdnIrnSlno is marked active. With an empty hidden value,
                    ' row 0 is marked instead. For example, with hdnIrnSlno "12" only the row
                    ' whose ED_SLNO is 12 gets IPMenuActive.
                    If hdnIrnSlno.Value <> "" AndAlso hdnIrnSlno.Value = IIf(IsDBNull(dtOPDetail.Rows(dycont)("ED_SLNO")), "", dtOPDetail.Rows(dycont)("ED_SLNO")) Then
                        strHtml += " <li class='IPMenuActive' " & strIPMenuRows & ">"
                    ElseIf hdnIrnSlno.Value = "" AndAlso dycont = 0 Then
                        strHtml += " <li class='IPMenuActive' " & strIPMenuRows & " >"
                    Else
                        strHtml += " <li " & strIPMenuRows & ">"
                    End If


                    ' The list shows the long month form "dd MMM yyyy hh:mm tt". A null date
                    ' leaves an empty span, but the item is still listed.
                    If IsDBNull(dtOPDetail.Rows(dycont)("EDD_DATE")) = False Then
                        strIPDATE = genFun.GetDateString(dtOPDetail.Rows(dycont)("EDD_DATE"), "dd MMM yyyy hh:mm tt")
                    Else
                        strIPDATE = ""
                    End If
                    strHtml += "<span class='DClass'>" + strIPDATE + "</span> "
                    strHtml += "</li>"

                Next
                strHtml += "</ul></div>"
                IPDateSelDiv.InnerHtml = strHtml
            End If

        Catch ex As Exception
            genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " +
                        HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try


    End Sub
    ''' <summary>
    ''' Clears hdnOpnKey, then loads the note chosen by hdnIrnSlno and shows only the first row
    ''' returned. Date and remarks are written only when EDD_DATE is present. Otherwise the boxes
    ''' keep their previous values, while the serial is still updated.
    ''' </summary>
    Private Sub Load_ProgressNotes()
        Dim objIpPatientRoundsBLL As New IpPatientRoundsBLL
        Dim objOutPatBLL As OutPatientBLL = New OutPatientBLL
        Dim genFun As New GenFunction
        Dim dtOPDetail As New DataTable
        Dim objIPConsultBLL As New IPConsultBLL
        Dim objIPConsultDto As New IPConsultDto
        Try

            hdnOpnKey.Value = ""
            ' Val turns an empty hidden value into 0, so the first load asks with 0. A value of
            ' "12" asks for serial 12.
            dtOPDetail = objOutPatBLL.GetEmpanelledPatientProgressNotes(Request("Pt_No"), Request("extslno"), Request("DoCode"), Val(hdnIrnSlno.Value))
            If dtOPDetail.Rows.Count > 0 Then

                RunScript("$('#imgMenuSelector').show();", True)

                If IsDBNull(dtOPDetail.Rows(0)("EDD_DATE")) = False Then
                    TxtDate.Value = genFun.GetDateString(dtOPDetail.Rows(0)("EDD_DATE"), "dd/MM/yyyy hh:mm tt")
                    ' A null note becomes an empty remarks box.
                    TxtRemarks.Value = IIf(IsDBNull(dtOPDetail.Rows(0)("EDC_NOTES")), "", dtOPDetail.Rows(0)("EDC_NOTES"))

                End If

                ' Stores the shown row's serial, which the list builder then marks active.
                hdnIrnSlno.Value = dtOPDetail.Rows(0)("ED_SLNO")

            End If


        Catch ex As Exception
            genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " +
                      HttpContext.Current.Request.RawUrl, ex, "", "")

        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Reloads both loaders from the server, discarding unsaved edits. Admission is taken from the
    ''' "admitstatus" request value here, not re-queried as in Page_Load.
    ''' </summary>
    Protected Sub btnCancel_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.ServerClick
        Load_ProgressNotes()
        LoadPreviousProgressNotesDate()

        If Request("admitstatus") = "Y" Then

            ' An admitted patient gets the same locked state as on first load.
            RunScript("$('#btnNew,#TxtDate,#TxtRemarks,#btnCancel,#btSave').attr('disabled', 'disabled'); $('#divDischarge').show();", True)
        Else

            ' Otherwise the form returns to read-only: the edit fields, Save and Cancel are
            ' disabled, New and btnEdit are enabled, and the discharge notice is hidden.
            RunScript("$('#TxtDate,#TxtRemarks,#btnCancel,#btSave').attr('disabled', 'disabled');$('#btnNew,#btnEdit').removeAttr('disabled');$('#divDischarge').hide();", True)
        End If

    End Sub
End Class
