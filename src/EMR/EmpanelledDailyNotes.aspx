<%@ Page Language="VB" AutoEventWireup="false" CodeFile="EmpanelledDailyNotes.aspx.vb" Inherits="EMR_EmpanelledDailyNotes" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
    <meta http-equiv="Content-Type" content="text/html; charset=utf-8" />
    <title>Progress Notes</title>
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../css/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
    <link rel="stylesheet" type="text/css" media="all" href="../CSS/jquery.datetimepicker.css" />
</head>
<body>
    <form id="ProgressNote" runat="server">
    <input type="hidden" id="hidTxtPrepearedCode" runat="server" />
    <input type="hidden" id="hdnIrnSlno" runat="server" />
    <input type="hidden" id="hdnOpnKey" runat="server" />
    &nbsp;&nbsp;&nbsp;
    <div id="divErrorMessage" style="">
    </div>
    <div id="divSaveMessage" style="">
        Data saved successfully</div>
    <asp:scriptmanager id="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <asp:updateprogress id="updateProgress1" runat="server">
            
            <ProgressTemplate>
            <div class="divLoadStatus" style="top: 40px">
                Working...Please Wait...</div>
        </ProgressTemplate>
    </asp:updateprogress>
    <div id="divLoadStatus" class="divLoadStatus" style="display: none; top: 40px">
        RRefreshing....</div>
          <input type="hidden" id="hidProgSlno" runat="server" value="" />
    <asp:updatepanel id="UpdatePanel1" runat="server">
        <ContentTemplate>
            <div id="SummaryDiv" runat="server" style="width: 100%; padding: 2px !important;box-sizing:border-box;margin-top:22px">
    <div ID="IPDateSelDiv" runat="server">
                    </div>
                <div ID="DivCarePlanIP" runat="server" style="margin-left: 20px;">
                    <input type="text" id="TxtDate" runat="server" class="ForDisable Mandatory" style="width: 130px"  />
                    <table style="table-layout: fixed; width: 100%">
                        <tr style="height: 100%">
                            <td style="width: 100%">
                                <textarea name="TxtRemarks" id="TxtRemarks" runat="server" class="ForDisable Mandatory"  style="height: 105px; width: 85%; max-height: 105px;" maxlength="4000" ></textarea>
                            </td>
                        </tr>
                    </table>
                  
                </div>

     
            </div>
               
            <div>
            <input type="button" runat="server" id="btnNew" class="NewButton"  value="New  [Alt+N]" />
                <input type="button" id="btnEdit" class="NewButton"   value="Edit  [Alt+T]" />
               
                <input type="button" runat="server" id="btSave" class="NewButton" value="Save [Alt+S]" />
             <input type="button" runat="server" id="btnCancel" class="NewButton" style="margin-right: 40px" value="Cancel  [Alt+C]" />
            </div>
               </ContentTemplate>
        <Triggers>
            <asp:AsyncPostBackTrigger ControlID="btSave" />
             <asp:AsyncPostBackTrigger ControlID="btnNew" />
              <asp:AsyncPostBackTrigger ControlID="btnCancel" />
        </Triggers>
    </asp:updatepanel>
    </form>
</body>
</html>
