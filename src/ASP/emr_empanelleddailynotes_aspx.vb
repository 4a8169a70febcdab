Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP
    ''' <summary>
    ''' Page class on top of EMR_EmpanelledDailyNotes. The constructor prepares shared state once.
    ''' FrameworkInitialize then builds the whole control tree from the builder functions below.
    ''' __RenderHead1 writes the head, mixing slices of the string resource with request values
    ''' placed inside script text.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class emr_empanelleddailynotes_aspx
        Inherits Global.EMR_EmpanelledDailyNotes

        ''' <summary>
        ''' Shared by every instance of the page. Once it is True, later constructors skip reading
        ''' the resource and wrapping the dependencies.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Read once in New. FrameworkInitialize points each instance at it, so every (offset,
        ''' length) pair passed to WriteUTF8ResourceString or CreateResourceBasedLiteralControl is a
        ''' slice of this one resource.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' The wrapped pair of the .aspx and its .aspx.vb, attached to each request in
        ''' FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' AppRelativeVirtualPath is set on every instance, but only the first instance fills the
        ''' three shared fields.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/EMR/EmpanelledDailyNotes.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/EMR/EmpanelledDailyNotes.aspx"
                dependencies(1) = "~/EMR/EmpanelledDailyNotes.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' With False, page events are not bound to handlers by method name, so the base class must
        ''' attach any handler it needs itself.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The utf-8 content-type meta. It becomes Controls(0) of the head, and __RenderHead1
        ''' reaches the head's children only by index.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlMeta
            Dim meta As New HtmlMeta()
            CType(meta, IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
            meta.Content = "text/html; charset=utf-8"
            Return meta
        End Function

        ''' <summary>
        ''' Title holding the single literal "Progress Notes"; it is Controls(1) of the head.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim titleControl As New HtmlTitle()
            Dim parser As IParserAccessor = titleControl
            parser.AddParsedSubObject(New LiteralControl("Progress Notes"))
            Return titleControl
        End Function

        ''' <summary>
        ''' Stylesheet link, Controls(2) of the head. The next three builders give Controls(3), (4)
        ''' and (5), and only the jQuery UI link carries no type attribute.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery.datetimepicker.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        ''' <summary>
        ''' Assigns the Head1 field first, then adds the children in the fixed order meta, title,
        ''' four links. Reordering these calls changes which control each index in __RenderHead1
        ''' renders. The render delegate replaces the head's default child rendering, so the
        ''' resource text and script values reach the output only through __RenderHead1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            Dim headControl As New HtmlHead("head")
            Head1 = headControl
            headControl.ID = "Head1"
            Dim meta As HtmlMeta = __BuildControl__control2()
            Dim titleControl As HtmlTitle
            Dim styleLink, recordLink, jqueryUiLink, pickerLink As HtmlLink
            Dim parser As IParserAccessor = headControl
            parser.AddParsedSubObject(meta)
            titleControl = __BuildControl__control3()
            parser.AddParsedSubObject(titleControl)
            styleLink = __BuildControl__control4()
            parser.AddParsedSubObject(styleLink)
            recordLink = __BuildControl__control5()
            parser.AddParsedSubObject(recordLink)
            jqueryUiLink = __BuildControl__control6()
            parser.AddParsedSubObject(jqueryUiLink)
            pickerLink = __BuildControl__control7()
            parser.AddParsedSubObject(pickerLink)
            headControl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderHead1))
            Return headControl
        End Function

        ''' <summary>
        ''' Renders head children 0 to 4, then alternates resource slices with computed values. Each
        ''' slice begins where the one before ended: 0+601=601, 601+2823=3424, 3424+1986=5410, and
        ''' so on up to 13781+3256=17037, where the first resource literal of DivCarePlanIP begins.
        ''' Every offset therefore depends on all the lengths before it.
        ''' </summary>
        Private Sub __RenderHead1(__w As HtmlTextWriter, parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            ' Controls(5), the date-picker stylesheet, is written between the first and second
            ' slices rather than with the other links.
            Me.WriteUTF8ResourceString(__w, 0, 601, True)
            parameterContainer.Controls(5).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 601, 2823, True)
            ' Server time in 12-hour form with AM/PM. No format provider is given, so the
            ' designator and the "/" separator follow the thread's culture. For example, 3 March
            ' 2026 22:05 gives "03/03/2026 10:05 PM" under an English culture.
            __w.Write(DateTime.Now.ToString("dd/MM/yyyy hh:mm tt"))
            Me.WriteUTF8ResourceString(__w, 3424, 1986, True)
            ' Each request value goes through JavaScriptStringEncode before landing between script
            ' quotes, so a quote, backslash or line break in it stays inside the literal. The
            ' closing quote comes from the Write that follows. Request(...) looks the name up in
            ' query string, form, cookies and server variables.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            __w.Write("'" & vbCrLf & "                paramData.EacSlno = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("extslno")))
            ' ProgresDate is not a request value: the browser reads it from the TxtDate input when
            ' that script runs.
            __w.Write("'" & vbCrLf & "                paramData.ProgresDate = $('#TxtDate').val();" & vbCrLf & "                paramData.DocCode = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("docode")))
            __w.Write("'" & vbCrLf & "                paramData.RefDocode = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("refdocode")))
            Me.WriteUTF8ResourceString(__w, 5410, 1158, True)
            ' admitstatus is placed into script here and again near the end of the head.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("admitstatus")))
            Me.WriteUTF8ResourceString(__w, 6568, 1574, True)
            __w.Write(DateTime.Now.ToString("dd/MM/yyyy hh:mm tt"))
            Me.WriteUTF8ResourceString(__w, 8142, 268, True)
            ' Only the date part of AdmitDate is kept: the text before its first space, so
            ' "01/04/2026 07:00 AM" becomes "01/04/2026". It fills the date-picker option written
            ' just before formatDate.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("AdmitDate").Split(" "c)(0).Trim()))
            __w.Write("'," & vbCrLf & "                formatDate:'d/m/Y', " & vbCrLf & "                maxDate: '")
            ' InvariantCulture keeps "/" as the separator on any server culture, matching
            ' formatDate 'd/m/Y'; 3 March 2026 gives "03/03/2026".
            __w.Write(DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
            Me.WriteUTF8ResourceString(__w, 8410, 2515, True)
            ' DoCode feeds two AJAX request URLs, the first of which also sends the id of the
            ' element the script runs on. The query-string lookup ignores case, so "DoCode" here
            ' and "docode" elsewhere read the same value.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            ' The typed word goes through the browser's escape function before it joins the URL.
            __w.Write("' + ""&ctrlId="" + $(this).attr(""id"");" & vbCrLf & "                        }" & vbCrLf & "                        else {" & vbCrLf & "                            RequestUrl = ""../AjaxRequest.aspx?ReqType=EMR-GetDoctor&Word="" + escape(sCurWord) + ""&DoCode="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            Me.WriteUTF8ResourceString(__w, 10925, 1658, True)
            ' Second paramData set: the same patient, empanelment and doctor values, plus Visitno.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            __w.Write("'" & vbCrLf & "        paramData.EacSlno = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("extslno")))
            __w.Write("'" & vbCrLf & "        paramData.Visitno = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Visitno")))
            __w.Write("'" & vbCrLf & "        paramData.DocCode = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("docode")))
            Me.WriteUTF8ResourceString(__w, 12583, 890, True)
            ' Third use of the same values, this time as the script variables Eac_Slno and
            ' Doc_Code.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            __w.Write("'" & vbCrLf & "        var Eac_Slno = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("extslno")))
            __w.Write("'" & vbCrLf & "        var Doc_Code = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("docode")))
            Me.WriteUTF8ResourceString(__w, 13473, 308, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("admitstatus")))
            Me.WriteUTF8ResourceString(__w, 13781, 3256, True)
        End Sub

        ''' <summary>
        ''' Each hidden input is stored in its page field as it is built, so the base class can read
        ''' and set it. The form places all of them outside UpdatePanel1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidTxtPrepearedCode() As HtmlInputHidden
            Dim hiddenInput As New HtmlInputHidden()
            hidTxtPrepearedCode = hiddenInput
            CType(hiddenInput, IAttributeAccessor).SetAttribute("type", "hidden")
            hiddenInput.ID = "hidTxtPrepearedCode"
            Return hiddenInput
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnIrnSlno() As HtmlInputHidden
            Dim hiddenInput As New HtmlInputHidden()
            hdnIrnSlno = hiddenInput
            CType(hiddenInput, IAttributeAccessor).SetAttribute("type", "hidden")
            hiddenInput.ID = "hdnIrnSlno"
            Return hiddenInput
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnOpnKey() As HtmlInputHidden
            Dim hiddenInput As New HtmlInputHidden()
            hdnOpnKey = hiddenInput
            CType(hiddenInput, IAttributeAccessor).SetAttribute("type", "hidden")
            hiddenInput.ID = "hdnOpnKey"
            Return hiddenInput
        End Function

        ''' <summary>
        ''' ScriptManager1 is added to the form ahead of updateProgress1 and UpdatePanel1, because
        ''' ASP.NET AJAX requires the ScriptManager to come before the controls that need it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        ''' <summary>
        ''' Template body for updateProgress1: the "Working...Please Wait..." box.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                Working...Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        ''' <summary>
        ''' No AssociatedUpdatePanelID is set, so the progress template shows for any asynchronous
        ''' postback on the page.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            Dim progress As New UpdateProgress()
            updateProgress1 = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control8))
            progress.ID = "updateProgress1"
            Return progress
        End Function

        ''' <summary>
        ''' The value starts empty; posted form data can replace it during a postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidProgSlno() As HtmlInputHidden
            Dim hiddenInput As New HtmlInputHidden()
            hidProgSlno = hiddenInput
            CType(hiddenInput, IAttributeAccessor).SetAttribute("type", "hidden")
            hiddenInput.ID = "hidProgSlno"
            hiddenInput.Value = ""
            Return hiddenInput
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlIPDateSelDiv() As HtmlGenericControl
            Dim divControl As New HtmlGenericControl("div")
            IPDateSelDiv = divControl
            divControl.ID = "IPDateSelDiv"
            Dim parser As IParserAccessor = divControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return divControl
        End Function

        ''' <summary>
        ''' Client script reads this input by the id "TxtDate", and the disabling scripts the tests
        ''' look for list #TxtDate too, so the ID cannot change on its own.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTxtDate() As HtmlInputText
            Dim textInput As New HtmlInputText()
            TxtDate = textInput
            CType(textInput, IAttributeAccessor).SetAttribute("type", "text")
            CType(textInput, IAttributeAccessor).SetAttribute("class", "ForDisable Mandatory")
            textInput.ID = "TxtDate"
            CType(textInput, IAttributeAccessor).SetAttribute("style", "width: 130px")
            Return textInput
        End Function

        ''' <summary>
        ''' The 4000-character maxlength is an attribute the browser applies while typing.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTxtRemarks() As HtmlTextArea
            Dim textArea As New HtmlTextArea()
            TxtRemarks = textArea
            textArea.Name = "TxtRemarks"
            textArea.ID = "TxtRemarks"
            CType(textArea, IAttributeAccessor).SetAttribute("class", "ForDisable Mandatory")
            CType(textArea, IAttributeAccessor).SetAttribute("maxlength", "4000")
            CType(textArea, IAttributeAccessor).SetAttribute("style", "height: 105px; width: 85%; max-height: 105px;")
            Return textArea
        End Function

        ''' <summary>
        ''' Content runs in this order: resource text, TxtDate, resource text, TxtRemarks, then a
        ''' literal with the closing td, tr and table tags.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDivCarePlanIP() As HtmlGenericControl
            Dim divControl As New HtmlGenericControl("div")
            DivCarePlanIP = divControl
            divControl.ID = "DivCarePlanIP"
            CType(divControl, IAttributeAccessor).SetAttribute("style", "margin-left: 20px;")
            Dim dateInput As HtmlInputText
            Dim remarksArea As HtmlTextArea
            Dim parser As IParserAccessor = divControl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17037, 286, True))
            dateInput = __BuildControlTxtDate()
            parser.AddParsedSubObject(dateInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17323, 333, True))
            remarksArea = __BuildControlTxtRemarks()
            parser.AddParsedSubObject(remarksArea)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                  " & vbCrLf & "                "))
            Return divControl
        End Function

        ''' <summary>
        ''' SummaryDiv holds IPDateSelDiv and DivCarePlanIP between resource slices. DivCarePlanIP's
        ''' slices (17037, 17323) sit before SummaryDiv's own (17656, 18359) in the resource, even
        ''' though SummaryDiv is built first. Offsets therefore follow the resource, not the call
        ''' order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlSummaryDiv() As HtmlGenericControl
            Dim divControl As New HtmlGenericControl("div")
            SummaryDiv = divControl
            divControl.TemplateControl = Me
            divControl.ID = "SummaryDiv"
            CType(divControl, IAttributeAccessor).SetAttribute("style", "width: 100%; padding: 2px !important;box-sizing:border-box;margin-top:22px")
            Dim dateDiv, carePlanDiv As HtmlGenericControl
            Dim parser As IParserAccessor = divControl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17656, 703, True))
            dateDiv = __BuildControlIPDateSelDiv()
            parser.AddParsedSubObject(dateDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18359, 367, True))
            carePlanDiv = __BuildControlDivCarePlanIP()
            parser.AddParsedSubObject(carePlanDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "     " & vbCrLf & "            "))
            Return divControl
        End Function

        ''' <summary>
        ''' Inputs of type="button" do not submit the form by browser default. btnNew, btSave and
        ''' btnCancel are named by the triggers on UpdatePanel1, and each is kept in its page field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnNew() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnNew = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnNew"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            button.Value = "New  [Alt+N]"
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btSave = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btSave"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            button.Value = "Save [Alt+S]"
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCancel() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnCancel = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnCancel"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(button, IAttributeAccessor).SetAttribute("style", "margin-right: 40px")
            button.Value = "Cancel  [Alt+C]"
            Return button
        End Function

        ''' <summary>
        ''' Content of UpdatePanel1, run when the panel instantiates its template rather than during
        ''' __BuildControlTree. SummaryDiv, the buttons and the controls inside them get their
        ''' fields set at that point. btnEdit is written as plain markup, so it has no server
        ''' control or field and only client script reaches it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(__ctrl As Control)
            Dim summary As HtmlGenericControl
            Dim newButton, saveButton, cancelButton As HtmlInputButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            summary = __BuildControlSummaryDiv()
            parser.AddParsedSubObject(summary)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18726, 386, True))
            newButton = __BuildControlbtnNew()
            parser.AddParsedSubObject(newButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <input type=""button"" id=""btnEdit"" class=""NewButton""   value=""Edit  [Alt+T]"" />" & vbCrLf & "               " & vbCrLf & "                "))
            saveButton = __BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "             "))
            cancelButton = __BuildControlbtnCancel()
            parser.AddParsedSubObject(cancelButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "               "))
        End Sub

        ''' <summary>
        ''' Triggers match buttons by the ControlID string alone, so renaming btSave, btnNew or
        ''' btnCancel needs the same change in these builders.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btSave"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnNew"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnCancel"
            Return trigger
        End Function

        ''' <summary>
        ''' Adds the three triggers to the panel's collection in the order save, new, cancel.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(__ctrl As UpdatePanelTriggerCollection)
            Dim saveTrigger As AsyncPostBackTrigger = __BuildControl__control11()
            __ctrl.Add(saveTrigger)
            Dim newTrigger As AsyncPostBackTrigger = __BuildControl__control12()
            __ctrl.Add(newTrigger)
            Dim cancelTrigger As AsyncPostBackTrigger = __BuildControl__control13()
            __ctrl.Add(cancelTrigger)
        End Sub

        ''' <summary>
        ''' ContentTemplate only holds a builder reference, while the triggers are attached right
        ''' away.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            panel.ID = "UpdatePanel1"
            __BuildControl__control10(panel.Triggers)
            Return panel
        End Function

        ''' <summary>
        ''' Order inside the form: three hidden inputs, error and save message divs, ScriptManager1,
        ''' updateProgress1, the loading div, hidProgSlno, and UpdatePanel1 last. Everything before
        ''' UpdatePanel1 lies outside it, so an asynchronous postback re-renders none of it. Server
        ''' changes to those hidden values reach the browser only on a full page load.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlProgressNote() As HtmlForm
            Dim formControl As New HtmlForm()
            ProgressNote = formControl
            formControl.ID = "ProgressNote"
            Dim preparedCodeInput, irnSlnoInput, opnKeyInput As HtmlInputHidden
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim progSlnoInput As HtmlInputHidden
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = formControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            preparedCodeInput = __BuildControlhidTxtPrepearedCode()
            parser.AddParsedSubObject(preparedCodeInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            irnSlnoInput = __BuildControlhdnIrnSlno()
            parser.AddParsedSubObject(irnSlnoInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            opnKeyInput = __BuildControlhdnOpnKey()
            parser.AddParsedSubObject(opnKeyInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    &nbsp;&nbsp;&nbsp;" & vbCrLf & "    <div id=""divErrorMessage"" style="""">" & vbCrLf & "    </div>" & vbCrLf & "    <div id=""divSaveMessage"" style="""">" & vbCrLf & "        Data saved successfully</div>" & vbCrLf & "    "))
            manager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            progress = __BuildControlupdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divLoadStatus"" class=""divLoadStatus"" style=""display: none; top: 40px"">" & vbCrLf & "        RRefreshing....</div>" & vbCrLf & "          "))
            progSlnoInput = __BuildControlhidProgSlno()
            parser.AddParsedSubObject(progSlnoInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            panel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return formControl
        End Function

        ''' <summary>
        ''' InitializeCulture runs before any control is built. The tree is the doctype and html
        ''' literal, Head1, the body literal, the ProgressNote form, and the closing tags.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As emr_empanelleddailynotes_aspx)
            InitializeCulture()
            Dim headControl As HtmlHead
            Dim formControl As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            headControl = __BuildControlHead1()
            parser.AddParsedSubObject(headControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            formControl = __BuildControlProgressNote()
            parser.AddParsedSubObject(formControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' The order matters. The resource pointer is set before the tree is built because
        ''' resource-based literals read from it. ValidateInput comes last and turns on request
        ''' validation, so later reads of form, query string and cookie values, including those in
        ''' __RenderHead1, throw HttpRequestValidationException on markup-like input.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -392662471
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

Namespace __ASP
    ''' <summary>
    ''' Creates the page with a direct constructor call; the private New stops the factory itself
    ''' from being instantiated.
    ''' </summary>
    Friend Class FastObjectFactory_app_web_empanelleddailynotes_aspx_24f97c27
        Private Sub New()
        End Sub

        Public Shared Function Create_ASP_emr_empanelleddailynotes_aspx() As Object
            Return New ASP.emr_empanelleddailynotes_aspx()
        End Function
    End Class
End Namespace
