<%@ Page Language="VB" MasterPageFile="~/Radiology/RadiologyMaster.master" AutoEventWireup="false"
    Inherits="Radiology_ResultPrinting" Title="" CodeBehind="../radiologyresultprinting.aspx.vb" %>

<%@ Register Src="~/UIComponents/Alerts.ascx" TagName="ucAlert" TagPrefix="ucl" %>
<%@ Register Src="~/UIComponents/ToolBar.ascx" TagName="UcToolBar" TagPrefix="uc2" %>
<asp:Content ID="Content1" ContentPlaceHolderID="head" runat="Server">
    <script src="../Scripts/jquery.webui-popover.min.js?v=1"></script>
    <link href="../Styles/jquery.webui-popover.min.css?v=1" rel="stylesheet" />
    <link href="../Styles/style.css" rel="stylesheet" />
    <script src="../Scripts/DropDownListSearch.js"></script>
    <script type="text/javascript" src="../Scripts/jquery.gritter.js"></script>
    <script src="../Scripts/Lib/jQuery/Plugins/jquery.timepicker.js" type="text/javascript"></script>
    <script src="../Scripts/jquerypopup.js?v=1" type="text/javascript"></script>
    <script src="../Scripts/SearchPatient.js"></script>
    <script src="../Scripts/jquery.bgiframe.min.js"></script>
    <script src="../Scripts/DropDownListSearch.js"></script>
    <script src="../Scripts/Radiology/RadiologyResultPrinting.js?v=1.2" type="text/javascript"></script>
    <link type="text/css" href="../Styles/jquery.gritter.css" rel="Stylesheet" />
    <style type="text/css">
        /* Tooltip Text */.ui-datepicker-header a
        {
            cursor: pointer;
        }
        .Imageclass
        {
            float: right;
            margin-top: -20px;
            margin-right: 75px;
        }
        .Imageclassip
        {
            float: right;
            margin-top: -26px;
            margin-right: 46px;
            display: none;
        }
        a.gritter-close
        {
            display: none !important;
        }
        #DivTypeBar .TypeButtonHidden
        {
            display: none;
        }
        #DivTypePrint .TypeButtonHidden
        {
            display: none;
        }
        .gritter-title
        {
            line-height: 20px !important;
        }
        .ReqPtHead td
        {
            padding: 0 2px;
        }
    </style>
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
    <div id="DivConfrm" style="display: none" title="Block Reason">
        <b>Reason : </b>&nbsp;<div id="DivReason">
        </div>
        <br />
        <b>User : </b>&nbsp;<div id="Divuser">
        </div>
    </div>
    <asp:UpdatePanel runat="server" ID="printupdate">
        <ContentTemplate>
            <input type="hidden" id="hidScrollHeight" runat="server" clientidmode="Static" />
            <div id="DivResultEntry" runat="server" style="position: absolute; top: 65px; left: 22%; width: 50%;">
                <span id="" class="UserName" style="cursor: default; margin-left: 10px; font-size: 12px;
                    padding-right: 30px; font-weight: bold; color: Black">From</span>
                <input type="text" id="txtFdate" runat="server" class="datepick" name="txtFDate" style="width: 70px; margin-left: 5px;" tabindex="1" autocomplete="off" />
                <span id="" class="UserName" style="cursor: default; margin-left: 10px; font-size: 12px;
                    padding-right: 30px; font-weight: bold; color: Black;">To</span>
                <input type="text" id="txtTdate" runat="server" class="datepick" name="txtTDate" style="width: 70px; margin-left: 5px;" tabindex="2" autocomplete="off" />
                <select id="ddlDate" runat="server">
                    <option value="B" selected="selected">Bill Date Wise </option>
                    <option value="E">Entry Date Wise </option>
                </select>
                <input type="button" id="btnshow" runat="server" style="padding-top: 1px;" class="NewButton" value="Show" />
            </div>
            <div style="background-color: white; border: solid 1px lightgray;">
                <!-- ToolBar for Result Entry Starts -->
                <!-- ToolBar for Result Entry Starts -->
                <div id="DivTypeBar">
                    <div style="margin-top: 6px;">
                        <div class="GreenBar">
                    <span id="TypeAllButton" runat="server" title="All" class="IOButtonLeft">All</span>
                    <span id="TypeIPButton" runat="server" style="width: 40px;" title="In Patient" class="DPButtonMiddle">IP</span> <span id="TypeOPButton" runat="server" title="In Patient" class="OIButtonRight">OP</span> Priority <span id="PrioAllButton" runat="server" title="All" class="IOButtonLeft">All</span> <span id="PrioNormalButton" runat="server" style="width: 60px;" title="In Patient" class="DPButtonMiddle">Normal</span> <span style="width: 80px;" id="PrioEmergButton" runat="server" title="In Patient" class="OIButtonRight">Emergency</span>
                    Printed <span id="PrintAllButton" runat="server" title="All" class="IOButtonLeft">All</span>
                    <span id="PrintPendingButton" runat="server" style="width: 60px;" title="In Patient" class="DPButtonMiddle">Pending</span> <span style="width: 80px;" id="PrintPrintedButton" runat="server" title="In Patient" class="OIButtonRight">Printed</span> Verification
                    <span id="VerifAllButton" runat="server" title="All" class="IOButtonLeft">All</span>
                    <span id="VerifVerifiedButton" runat="server" style="width: 60px;" title="In Patient" class="DPButtonMiddle">Verified</span> <span style="width: 80px;" id="VerifiedPartialButton" runat="server" title="In Patient" class="OIButtonRight">Partial</span>
                    <span id="spnProcedureGroups" title="Procedure Groups" style="cursor: pointer;">Groups <img src="../Img/ProcedureGroups.png" alt="" /> <span>
                            <div id="divNurseStationSel" runat="server" class="LGShadow  divNurseStationSel" style="display: none;">
                                </div>
                            </span>
                    
                    </img> </span> &nbsp;<input type="hidden" id="hidType" runat="server" /><input type="hidden" id="hidPriority" runat="server" /><input type="hidden" id="hidPrint" runat="server" /><input type="hidden" id="hidverification" runat="server" />
                        </div>
                    </div>
                </div>
            </div>
            <div style="padding-top: 5px; width: 100%; height: 30px;">
                            <input type="text" id="txtAptno" runat="server" class="AdvContent Search" style="margin-left: 0px;" placeholder="Patient No" onblur="GetPatientNumber(this);" />
                            <input type="text" id="txtadvptname" runat="server" class="AdvContent Search" placeholder="Patient Name" />
                            <input type="text" id="txtadvsampleno" runat="server" class="AdvContent Search" placeholder="Order No" />
                            <input type="text" id="txtadvbillno" runat="server" class="AdvContent Search" placeholder="Bill No" onblur="GetNumber(this,6);" />
                            <input type="text" id="txtadvipno" runat="server" class="AdvContent Search" placeholder="IP No" onblur="GetNumber(this,10);" />
                            <input type="text" id="txtMobileNo" runat="server" class="AdvContent Search" placeholder="Mobile" />
            </div>
            <input type="hidden" id="hdnNSCode" runat="server" />
            <div id="DivTableReq" style="padding-top: 3px; padding-left: 6px; padding-right: 6px;
                border: solid 1px lightgray; height: 75%;">
                <div style="width: 100%; height: 70%; ">
                            <asp:Repeater ID="RptDetails" runat="server">
                                <HeaderTemplate>
                <table class="ReqPtHead" cellspacing="0" cellpadding="3" border="1" style="width: 100%;
                    padding-top: 3px; color: black">
                    <tbody>
                        <tr class=' ReportHead'>
                            <td style="width: 1%;">
                                <input type="checkbox" id="chkAll" runat="server" onclick="CheckAll(this);" />
                            </td>
                            <td style="width: 1%;">
                                Sl
                            </td>
                            <td style="width: 1%;">
                                ID
                            </td>
                            <td style="width: 1%;">
                                Bill Date
                            </td>
                            <td style="width: 1%;">
                                Patient No
                            </td>
                            <td style="width: 13%;">
                                Name
                            </td>
                            <td style="width: 2%;">
                                Category
                            </td>
                            <td style="width: 10%">
                                Examination
                            </td>
                            <td style="width: 7%">
                                Delivery
                            </td>
                            <td style="width: 5%;">
                                P-Printed
                            </td>
                            <td style="width: 2%;">
                            </td>
                            <td style="width: 2%;">
                            </td>
                            <td style="width: 2%;">
                            </td>
                            <td style="width: 2%;">
                            </td>
                            <td style="width: 2%;">
                            </td>
                        </tr>
                    </tbody>
                </table>
                    <table class="ReqPtHead " cellspacing="0" cellpadding="3" border="1" style="width: 100%;">
                        <tbody>
                                </HeaderTemplate>
                                <ItemTemplate>
                                    <tr <%# If(Container.DataItem("SCAN_PRINTED").ToString = "Y", "style='background-color:rgb(169, 226, 255);'", "" ) %>>
                                        <td style="">
                                            <input type="checkbox" id="chkItems" runat="server" onclick="GetCheckedItems(this);" />
                                            <input id="hidRemarks" runat="server" type="hidden" value='<%#Container.DataItem("PTC_NAME")%>' />
                                        </td>
                                        <td>
                                            <%#Container.ItemIndex + 1%>
                                            <input id="hidSlno" runat="server" type="hidden" value='<%#Container.ItemIndex + 1%>' />
                                        </td>
                                        <td style="" title=' <%#HttpUtility.HtmlEncode(Container.DataItem("BM_NO"))%>'>
                                            <%#HttpUtility.HtmlEncode(Container.DataItem("BM_NO"))%>
                                        </td>
                                        <td style="" title=' <%#Container.DataItem("BMD_DATE")%>'>
                                            <%#CDate(Container.DataItem("BMD_DATE")).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)%>
                                            <input id="hidBillNo" runat="server" type="hidden" value='<%#Container.DataItem("BM_NO")%>' />
                                            <input id="hidBillSlno" runat="server" type="hidden" value='<%#Container.DataItem("BMC_SLNO")%>' />
                                        </td>
                                        <td class="OrdrActnce" style="" title=' <%#Container.DataItem("BMD_DATE")%>'>
                                            <%#HttpUtility.HtmlEncode(Container.DataItem("SRC_RADORDERNO"))%>
                                            <input id="hidBillDate" runat="server" type="hidden" value='<%#Container.DataItem("BMD_DATE")%>' />
                                        </td>
                                        <td title=' <%#HttpUtility.HtmlEncode(Container.DataItem("PT_NO"))%>'>
                                            <%#HttpUtility.HtmlEncode(Container.DataItem("PT_NO"))%>
                                            <input id="hidPatientNo" runat="server" type="hidden" value='<%#Container.DataItem("PT_NO")%>' />
                                        </td>
                                        <td style="white-space: nowrap; max-width: 100px; text-overflow: ellipsis; overflow: hidden;"
                                            title=' <%#HttpUtility.HtmlEncode(Container.DataItem("PTC_NAME"))%>'>
                                            <%#HttpUtility.HtmlEncode(Container.DataItem("PTC_NAME"))%>
                                            <input id="hidptname" runat="server" type="hidden" value='<%#Container.DataItem("PTC_NAME")%>' />
                                        </td>
                                        <td style="white-space: nowrap; max-width: 100px; text-overflow: ellipsis; overflow: hidden;"
                                            title='<%#HttpUtility.HtmlEncode(Container.DataItem("pdc_desc"))%>'>
                                            <%#HttpUtility.HtmlEncode(Container.DataItem("pdc_desc"))%>
                                        </td>
                                        <td>
                                            <%#If(Container.DataItem("BMC_ER") = "Y", "<span class='Legend'><img src='../Img/Emergency.png' title='Mark as Emergency' style='float: left;'></span>", "")%>
                                        </td>
                                        <td style="">
                                            <%#If(Container.DataItem("bmc_ipopind") = "OP", "<span class='Legend OP'>OP</span>", If(Container.DataItem("bmc_ipopind") = "IP", "<span class='Legend IP'>IP</span>", ""))%>
                                           <%#If(Container.DataItem("PTC_PTTYPE") = "VV", "<img src='../Img/vvip.png' style='float:left;margin-top: 5px;' alt='VVIP' title='VVIP' />", If(Container.DataItem("PTC_PTTYPE") = "VI", "<img src='../Img/vip.png' style='float:left;margin-top: 5px;' alt='VIP' title='VIP' />", ""))%>
                                            <%#If(Container.DataItem("PTC_MLC") = "Y", "<img src='../Img/MLC.png' style='float:left;margin-top: 5px;' alt='MLC' title='MLC' />", "")%>
                                        </td>
                                    </tr>
                                </ItemTemplate>
                                <FooterTemplate>
                                    </tbody> </table>
                                </FooterTemplate>
                            </asp:Repeater>
                    <asp:PlaceHolder ID="plhtests" runat="server"></asp:PlaceHolder>
                </div>
            </div>
            <div>
                <div>
                    <div class='SummaryMain'>
                        <div class='SummaryCount OPSum' id="divopbills" runat="server">
                            0</div>
                        <div class='SummaryNote OPSum'>
                            OP Bills</div>
                        <asp:RadioButton GroupName="Summery" ID="RadOP" runat="server" Style="display: none;" />
                    </div>
                    <div class='SummaryMain'>
                        <div class='SummaryCount IPSum' id="divipbills" runat="server">
                            0</div>
                        <div class='SummaryNote IPSum'>
                            IP Bills</div>
                        <asp:RadioButton GroupName="Summery" ID="RadIp" runat="server" Style="display: none;" />
                    </div>
                    <div class='SummaryMain'>
                        <div class='SummaryCount Emergency' id="DivEmergency" runat="server">
                            0</div>
                        <div class='SummaryNote Emergency'>
                            Emergency Bills</div>
                        <asp:RadioButton GroupName="Summery" ID="radEmergency" runat="server" Style="display: none;" />
                    </div>
                    <div class='SummaryMain'>
                        <div class='SummaryCount PriPending' id="DivPrintPending" runat="server">
                            0</div>
                        <div class='SummaryNote PriPending'>
                            Print Pending</div>
                        <asp:RadioButton GroupName="Summery" ID="RadPrintPending" runat="server" Style="display: none;" />
                    </div>
                    <div class='SummaryMain'>
                        <div class='SummaryCount Verified' id="DivVerified" runat="server">
                            0</div>
                        <div class='SummaryNote Verified'>
                            Verified Results</div>
                        <asp:RadioButton GroupName="Summery" ID="RadVerified" runat="server" Style="display: none;" />
                    </div>
                    <div class='SummaryMain'>
                        <div class='SummaryCount Partially' id="DivParitlayVerified" runat="server">
                            0</div>
                        <div class='SummaryNote Partially'>
                            Partially Verified</div>
                        <asp:RadioButton GroupName="Summery" ID="RadPartiallyViry" runat="server" Style="display: none;" />
                    </div>
                    <div class='SummaryMain '>
                        <div class='SummaryCount VipSum' id="DivVip" runat="server">
                            0</div>
                        <div class='SummaryNote VipSum'>
                            Vip Results
                        </div>
                        <asp:RadioButton GroupName="Summery" ID="RadVip" runat="server" Style="display: none;" />
                    </div>
                    <div class='SummaryMain '>
                        <div class='SummaryCount VvipSum' id="DivVvip" runat="server">
                            0</div>
                        <div class='SummaryNote VvipSum'>
                            Vvip Results
                        </div>
                        <asp:RadioButton GroupName="Summery" ID="RadVVip" runat="server" Style="display: none;" />
                    </div>
                    <div id="DivTot" class='SummaryMain '>
                        <div class='SummaryCount Total' id="divtotReq" runat="server">
                            0</div>
                        <div class='SummaryNote Total'>
                            <b class='DocName'>Total Requests</b></div>
                        <asp:RadioButton GroupName="Summery" ID="radTotal" runat="server" Checked="true" Style="display: none;" />
                        <input type="hidden" id="hdnTotTxt" runat="server" value="" />
                    </div>
                </div>
                <!-- Summary Values and Notes -->
            </div>
            <div class="Clear">
            </div>
            <input type="hidden" id="hidBillslno" runat="server" />
            <input type="submit" value="text" id="btndummy" runat="server" style="display: none;" />
            <input type="button" value="text" id="btnfilter" runat="server" style="display: none;" />
            <input type="button" value="text" id="btnAdvearch" runat="server" style="display: none;" />
            <div id="DivLegendBar" style="height: 33px;">
                <div style="width: 3%;" class="LegendWidth">
                    <div class="Legend OP" title="OP">
                        OP<span class="Datacount" id="spnopcount" runat="server" style="margin-top: -20px; margin-left: 8px;"></span>
                    </div>
                </div>
                <div style="width: 4%;" class="LegendWidth">
                    <img src='../Img/mlc.png' style='margin-left:3px;' alt='MLC' title='MLC' /><span class="Datacount" id="spnmlc" runat="server" style="margin-top:-6px;margin-left:-3px;"></span>
                </div>
                <div style="width: 3%;" class="LegendWidth">
                    <div class="Legend  IP" title="IP" style="margin-left: 1%;">
                        IP<span class="Datacount" id="spnip" runat="server"></span>
                    </div>
                </div>
                <div id="DivEmrgency" style="padding-top: 4px;width: 3%;" class="LegendWidth">
                    <span id="SpnEmerg" runat="server" class="Datacount" style="margin-left: 9px; margin-top: -9px;">10</span>
                </div>
                <div style="width: 3%;" class="LegendWidth">
                     <img src='../Img/vip.png' style='margin-left:1px;' alt='VIP' title='VIP' /><span class="Datacount" id="VVIPCount" runat="server" style="margin-top:-6px;margin-left:-3px;"></span>
                </div>
                <div style="width: 3%;" class="LegendWidth">
                     <img src='../Img/vip.png' style='margin-left:1px;' alt='VIP' title='VIP' /><span class="Datacount" id="VIPCount" runat="server" style="margin-top:-6px;margin-left:-3px;"></span>
                   </div>
                <div style="margin-top: 2px; margin-left: 7px; float: right; display: inline;">
                    <input type="button" id="btnpreview" runat="server" value="Print Preview" class="NewButton" style="height: 26px;
                        width: 130px; font-size: 12px; margin-top: 3px; margin-right: 2px;" />
                    <input type="button" id="btntempPrint" runat="server" value="Print [Alt+P]" class="NewButton" style="height: 26px; width: 100px; font-size: 12px; margin-top: 3px; margin-right: 2px;" accesskey="p" />
                    <input type="hidden" id="hidDelvStatus" runat="server" />
                    <input type="button" id="btnprint" runat="server" value="Print" class="NewButton" style="height: 26px;
                        width: 100px; font-size: 12px; margin-top: 3px; margin-right: 2px; display: none;" />
                    <input type="button" id="btnprintIndex" runat="server" value="Print Index" class="NewButton" style="height: 26px;
                        width: 100px; font-size: 12px; margin-top: 3px; margin-right: 2px;" />
                    <input type="button" id="btnprinted" runat="server" value="Duplicate Print" class="NewButton" style="height: 26px;
                        width: 150px; font-size: 12px; margin-top: 3px; margin-right: 10px; display: none;" />
                </div>
            </div>
            <div id="DivDeliverdDetails" style="float: right; margin-right: 400px; border: solid 1px lightgray;
                padding: 5px 5px 5px 5px; background-color: rgb(213, 232, 255);">
                <table style="margin-left: 4px;">
                    <tr>
                        <td>
                            UHID:
                        </td>
                        <td colspan="3">
                            <label id="lblPtNo" runat="server">
                            </label>
                        </td>
                    </tr>
                    <tr>
                        <td>
                            Name:
                        </td>
                        <td colspan="3">
                            <label id="lblPtName" runat="server">
                            </label>
                        </td>
                    </tr>
                    <tr>
                        <td>
                            Bill#:
                        </td>
                        <td colspan="3">
                            <label id="lblBillNo" runat="server">
                            </label>
                        </td>
                    </tr>
                    <tr>
                        <td>
                            Deliverd By:
                        </td>
                        <td>
                            <label id="lblDeliverdBy" runat="server">
                            </label>
                        </td>
                        <tr>
                            <td>
                                Deliverd To:
                            </td>
                            <td>
                                <input type="text" id="txtDeliveredTo" runat="server" autocomplete="off" class="Mandatory" maxlength="100" style="width: 65%;" />
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <div style="width: 100%; margin-left: 100%;">
                                    <input type="checkbox" style="vertical-align: middle;" id="chkAllFilimDetails" runat="server" />
                                </div>
                                &nbsp;Film Details
                            </td>
                            <td>
                            <input type="button" class="NewButton" id="btnSaveResultDelivery" runat="server" style="display: none;" value="Save" />
                            <input type="button" class="NewButton" id="btnSaveResultDeliveryTemp" value="Save" />
                            <input type="button" class="NewButton" id="btnCancel" runat="server" value="Cancel" />
                            <input type="hidden" id="hidBmcSlno" runat="server" />
                            <input type="hidden" id="hidBmcCnt" runat="server" />
                            <input type="hidden" id="hidBmNo" runat="server" />
                            <input type="hidden" id="hidpdCode" runat="server" />
                            <input type="hidden" id="hidPtNo" runat="server" />
                            <input type="hidden" id="hidPgCode" runat="server" />
                            <input type="hidden" id="Hidptname" runat="server" />
                            <input type="hidden" id="hidptEmail" runat="server" />
                            <input type="hidden" value="N" id="hdnTopClick" runat="server" />
                        </td>
                    </tr>
                </table>
                <img src="Img/ReportHandover.png" style="position: absolute; top: 34px; right: 13px;" />
            </div>
            <input type="button" value="send" id="btnMailSend" runat="server" style="display: none;" class="NewButton" />
            <div>
                <div id="DivMailConfirm" runat="server" style="height: 195px;">
                </div>
            </div>
        </ContentTemplate>
    </asp:UpdatePanel>
    <div id="divErrorMessage" style="display: none;">
    </div>
</asp:Content>
