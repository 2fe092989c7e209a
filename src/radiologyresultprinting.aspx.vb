' Serves a radiology result printing screen: it lists billed radiology requests for a date range
' and a set of procedure groups, filters them in memory, and draws a per-test table for the bills
' the user ticks. Page_Load and btnshow build the group list and call LoadData, which fetches rows
' once and narrows them with DataTable.Select filter strings. btndummy stores the ticked bills in
' hidBillslno, and LoadTest and DrawTest turn them into checkboxes and hidden inputs keyed by a
' counter and a bill index. The print, preview, delivery and mail handlers read those controls
' back, put a DataTable in Session, and ask the browser to open RadiologyResultPrintPreview.aspx.
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Text.RegularExpressions
Imports System.Text

Partial Class Radiology_ResultPrinting
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' One helper instance per page request, used by every handler for CheckSession, ConvertToDate,
    ''' RunScript and AddToLogFile.
    ''' </summary>
    Dim _genFn As New GenFunction()

    ''' <summary>
    ''' Runs on every request. The block inside IsPostBack sets the first view's dates, outlet,
    ''' delivery flag and default filters, and loads the list. The code after it rebuilds the test
    ''' table and toggles the print buttons on postbacks too.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFn.CheckSession()
        If (IsPostBack = False) Then
            Dim _radBLL As New RadiologyBLL
            ' Both boxes are written as dd/MM/yyyy with the invariant culture, which is the text
            ' ConvertToDate reads back here and in btnshow. The back-days parameter is negated so
            ' that AddDays moves into the past. For example, a parameter of 7 puts the From date
            ' seven days before today.
            txtTdate.Value = Date.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            Dim AppvBackdays As Integer = _radBLL.GetRADBackdaysParameter(Session("HoCode"))
            AppvBackdays = AppvBackdays * -1
            txtFdate.Value = Now.Date.AddDays(AppvBackdays).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

            'Check Session("Outletcode") has value 
            Dim _radParaMaster As RadiologyParameterDTO
            ' The outlet is looked up from the head-office code only when the session has none.
            ' LoadData calls ToString on this session value, and the parameter lookup below uses
            ' it, so it must be filled before either runs.
            If (IsNothing(Session("OutletCode")) = True) Then
                Session("OutletCode") = _radBLL.GetRadiooutlet(Session("HoCode"))
            End If

            'get delivery status
            _radParaMaster = _radBLL.GetRadiologyParaMeterSettings(Session("HoCode"), Session("OutletCode"))
            ' The flag is kept in a hidden field so that btntempPrint, on a later postback, can
            ' decide whether to open the delivery dialog without reading the settings again.
            hidDelvStatus.Value = _radParaMaster.ResultDelimarkingOnResultPrint

            ' The group picker is built only while no group selection is held. On a first visit
            ' hdnNSCode is normally empty, so FillProcedures marks every group as checked.
            If Len(hdnNSCode.Value) = 0 Then
                FillProcedures()
            End If

            hidPrint.Value = "Pending"
            Dim _fromDate As Date
            _genFn.ConvertToDate(txtFdate.Value, _fromDate)
            Dim _toDate As Date
            _genFn.ConvertToDate(txtTdate.Value, _toDate)

            ' These hidden fields hold the toolbar filters that btnshow passes back to LoadData.
            ' The first view therefore shows all patient types and priorities, only print-pending
            ' rows, and only verified rows.
            hidType.Value = "All"
            hidPriority.Value = "All"
            hidPrint.Value = "Pending"
            hidverification.Value = "Verified"

            'Adding PG Code Filter
            Dim PageGroupCode As String = ""
            Dim _dtPage As New DataTable
            Dim PgItem As DataRow
            ' If groups were chosen, the raw hidden value is normalised by ToQuotedList. Otherwise
            ' every group returned for the module and user is used, sorted by description, each
            ' quoted and followed by a comma, for example "'A','B',". LoadData strips that
            ' trailing comma before fetching.
            If (hdnNSCode.Value.Trim.Length > 0) Then
                PageGroupCode += ToQuotedList(hdnNSCode.Value)
            Else
                Dim _LabBLL As New LabResultBLL
                Dim uscode As String = Session("UserCode")
                _dtPage = _LabBLL.GetProcedureGroups(Request.QueryString("Module"), uscode)

                If _dtPage.Rows.Count > 0 Then
                    For Each PgItem In _dtPage.Select("", "PGC_DESC")
                        PageGroupCode &= String.Concat("'", PgItem("PG_CODE").Trim(), "',")
                    Next
                End If
            End If
            hidverification.Value = "Verified"
            ' The first load passes no advanced search. The date type comes from the ddlDate
            ' dropdown's current value.
            LoadData(_fromDate, _toDate, hidType.Value, hidPriority.Value.Trim(), hidPrint.Value, hidverification.Value.Trim, , , PageGroupCode, , ddlDate.Value.Trim())
        End If
        ' The dynamic test controls are re-created on every request, postbacks included, before
        ' any click handler runs. ASP.NET then applies their posted values, which is how the
        ' print, preview and delivery handlers can find each chkTest_ box by ID with its ticked
        ' state. When hidBillslno is empty, an empty table is drawn.
        LoadTest(hidBillslno.Value.Trim())
        ' "Pending" shows the temporary-print button, which records the print status, and hides
        ' the reprint button. Any value other than "Pending" or "All" does the reverse. "All"
        ' leaves both buttons as the markup set them.
        If hidPrint.Value = "Pending" Then
            btnprinted.Style.Add("display", "none")
            btntempPrint.Style.Add("display", "inline")
        ElseIf hidPrint.Value <> "All" Then
            btnprinted.Style.Add("display", "inline")

            btntempPrint.Style.Add("display", "none")
        End If
    End Sub
    ''' <summary>
    ''' Fetches the rows once through GetResultPrint and then builds one DataTable.Select filter
    ''' from the Type, Priority, Print and Verification arguments, the checked summary tile and the
    ''' advanced search. A value that matches no Case adds no condition. It also fills every counter
    ''' on the page and rebinds the repeater.
    ''' </summary>
    Private Sub LoadData(ByVal FromDate As Date, ByVal ToDate As Date, Optional ByVal Type As String = "", Optional ByVal Priority As String = "", Optional ByVal Print As String = "", Optional ByVal Verification As String = "", Optional ByVal Pattype As String = "", Optional ByVal Hos As String = "", Optional ByVal Pgcode As String = "", Optional ByVal sAdvSearch As String = "", Optional ByVal DateType As String = "")
        'Page Group Code
        ' The caller's list ends with a comma, which is stripped here; for example, "'A','B',"
        ' becomes "'A','B'".
        If Pgcode <> "" Then
            Pgcode = Pgcode.TrimEnd(","c)
        End If

        Dim _dtPage As DataTable
        Dim _radBLL As New RadiologyBLL
        ' Everything after this call happens in memory on the returned table. The counters and the
        ' repeater all come from this one result.
        _dtPage = _radBLL.GetResultPrint(Session("OutletCode").ToString(), Pgcode, FromDate, ToDate, Session("HoCode"), DateType)
        Dim Filter As String = ""
        ' The sort is ascending on BMC_ER, so rows with 'N' are listed before rows with 'Y'.
        Dim Sort As String = "[BMC_ER]"

        ' Type "All" still adds a condition, so a row whose indicator is neither IP nor OP is
        ' excluded. Every later clause checks whether Filter already has text to decide whether it
        ' needs a leading AND.
        Select Case Type
            Case "All"
                Filter += "[bmc_ipopind] IN ('IP','OP') "
            Case "IP"
                Filter += "[bmc_ipopind]='IP'"
            Case "OP"
                Filter += "[bmc_ipopind]='OP'"
        End Select

        ' A Priority of "All" adds nothing. "Normal" selects BMC_ER 'N' and "Emergency" selects
        ' BMC_ER 'Y'.
        Select Case Priority
            Case "All"
            Case "Normal"
                If Filter.Trim().Length > 0 Then
                    Filter += " AND [BMC_ER]='N' "
                Else
                    Filter += "  [BMC_ER]='N' "
                End If
            Case "Emergency"
                If Filter.Trim().Length > 0 Then
                    Filter += " AND [BMC_ER]='Y' "
                Else
                    Filter += "  [BMC_ER]='Y' "
                End If
        End Select

        ' "Pending" uses <> 'Y', so any print flag other than 'Y' counts as not yet printed.
        Select Case Print
            Case "All"
            Case "Pending"
                If Filter.Trim().Length > 0 Then
                    Filter += " AND [SCAN_PRINTED] <> 'Y' "
                Else
                    Filter += "  [SCAN_PRINTED] <> 'Y' "
                End If
            Case "Printed"
                If Filter.Trim().Length > 0 Then
                    Filter += " AND [SCAN_PRINTED]='Y' "
                Else
                    Filter += "  [SCAN_PRINTED]='Y' "
                End If
        End Select

        ' "Partial" means entered but not checked: SCAN_ENTERED is 'Y' and SCAN_CHECKED is
        ' anything but 'Y'.
        Select Case Verification
            Case "All"
            Case "Verified"
                If Filter.Trim().Length > 0 Then
                    Filter += " AND [SCAN_CHECKED] = 'Y' "
                Else
                    Filter += "  [SCAN_CHECKED] = 'Y' "
                End If
            Case "Partial"
                If Filter.Trim().Length > 0 Then
                    Filter += " AND [SCAN_CHECKED] <> 'Y' and [SCAN_ENTERED] = 'Y' "
                Else
                    Filter += "  [SCAN_CHECKED] <> 'Y' and [SCAN_ENTERED] = 'Y' "
                End If
        End Select
        ' The summary tiles form one ElseIf chain, so only the first checked tile in this order
        ' adds its clause, and it is added on top of the toolbar filters. For example, Type "All"
        ' with RadIp gives "[bmc_ipopind] IN ('IP','OP')  and [bmc_ipopind]='IP'". Each branch
        ' also highlights its tile.
        If radEmergency.Checked = True Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND [BMC_ER]='Y' "
            Else
                Filter += "  [BMC_ER]='Y' "
            End If
            _genFn.RunScript(Me, "$('.Emergency').addClass('SummaryActive');", True)
            ' LoadData resets hdnTopClick to "N" before it returns. The toolbar buttons are
            ' therefore re-highlighted to match the tile's filter unless the client set another
            ' value before posting.
            If hdnTopClick.Value = "N" Then
                _genFn.RunScript(Me, "$('.IOButtonLeft').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.OIButtonRight').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.DPButtonMiddle').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=TypeAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrioEmergButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrintAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=VerifAllButton]').addClass('ActiveButton');", True)
            End If
        ElseIf RadIp.Checked = True Then
            If Filter.Trim().Length > 0 Then
                Filter += " and [bmc_ipopind]='IP'"
            Else
                Filter += "[bmc_ipopind]='IP'"
            End If
            _genFn.RunScript(Me, "$('.IPSum').addClass('SummaryActive');", True)
            If hdnTopClick.Value = "N" Then
                _genFn.RunScript(Me, "$('.IOButtonLeft').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.OIButtonRight').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.DPButtonMiddle').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=TypeIPButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrioAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrintAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=VerifAllButton]').addClass('ActiveButton');", True)
            End If
        ElseIf RadOP.Checked = True Then
            If Filter.Trim().Length > 0 Then
                Filter += " and [bmc_ipopind]='OP'"
            Else
                Filter += "[bmc_ipopind]='OP'"
            End If
            _genFn.RunScript(Me, "$('.OPSum').addClass('SummaryActive');", True)
            If hdnTopClick.Value = "N" Then
                _genFn.RunScript(Me, "$('.IOButtonLeft').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.OIButtonRight').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.DPButtonMiddle').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=TypeOPButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrioAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrintAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=VerifAllButton]').addClass('ActiveButton');", True)
            End If
        ElseIf RadPartiallyViry.Checked = True Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND [SCAN_CHECKED] <> 'Y' and [SCAN_ENTERED] = 'Y' "
            Else
                Filter += "  [SCAN_CHECKED] <> 'Y' and [SCAN_ENTERED] = 'Y' "
            End If
            _genFn.RunScript(Me, "$('.Partially').addClass('SummaryActive');", True)
            If hdnTopClick.Value = "N" Then
                _genFn.RunScript(Me, "$('.IOButtonLeft').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.OIButtonRight').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.DPButtonMiddle').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=TypeAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrioAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrintAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=VerifiedPartialButton]').addClass('ActiveButton');", True)
            End If
        ElseIf RadVerified.Checked = True Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND [SCAN_CHECKED] = 'Y' "
            Else
                Filter += "  [SCAN_CHECKED] = 'Y' "
            End If
            _genFn.RunScript(Me, "$('.Verified').addClass('SummaryActive');", True)
            If hdnTopClick.Value = "N" Then
                _genFn.RunScript(Me, "$('.IOButtonLeft').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.OIButtonRight').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.DPButtonMiddle').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=TypeAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrioAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrintAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=VerifVerifiedButton]').addClass('ActiveButton');", True)
            End If
        ElseIf RadPrintPending.Checked = True Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND [SCAN_PRINTED] <> 'Y' "
            Else
                Filter += "  [SCAN_PRINTED] <> 'Y' "
            End If
            _genFn.RunScript(Me, "$('.PriPending').addClass('SummaryActive');", True)
            If hdnTopClick.Value = "N" Then
                _genFn.RunScript(Me, "$('.IOButtonLeft').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.OIButtonRight').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('.DPButtonMiddle').removeClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=TypeAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrioAllButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=PrintPendingButton]').addClass('ActiveButton');", True)
                _genFn.RunScript(Me, "$('span[id*=VerifAllButton]').addClass('ActiveButton');", True)
            End If
        ElseIf RadVip.Checked = True Then
            ' The VIP and VVIP tiles only filter on PTC_PTTYPE and highlight themselves. They
            ' leave the toolbar buttons unchanged.
            If Filter.Trim().Length > 0 Then
                Filter += " AND [PTC_PTTYPE] = 'VI' "
            Else
                Filter += "  [PTC_PTTYPE] = 'VI' "
            End If
            _genFn.RunScript(Me, "$('.VipSum').addClass('SummaryActive');", True)
        ElseIf RadVVip.Checked = True Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND [PTC_PTTYPE] = 'VV' "
            Else
                Filter += "  [PTC_PTTYPE] = 'VV' "
            End If
            _genFn.RunScript(Me, "$('.VvipSum').addClass('SummaryActive');", True)
        End If
        ' The advanced search text comes from GetFilterData with its values already escaped, and
        ' it is appended with AND like the other clauses.
        If sAdvSearch <> "" Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND  " & sAdvSearch
            Else
                Filter += sAdvSearch
            End If
        End If
        ' If GetResultPrint returns Nothing, neither the repeater nor any counter is touched, so
        ' the previous values stay on screen.
        If Not IsNothing(_dtPage) Then
            Dim PageData As DataRow() = _dtPage.Select(Filter, Sort)
            ' The tile counters count over the whole fetched table and ignore every filter. They
            ' show totals for the date range and groups, while the span counters further down
            ' describe only the filtered rows.
            DivEmergency.InnerText = _dtPage.Select(" [BMC_ER]='Y'").Count
            divipbills.InnerText = _dtPage.Select(" [bmc_ipopind]='IP'").Count
            divopbills.InnerText = _dtPage.Select("[bmc_ipopind]='OP'").Count
            DivParitlayVerified.InnerText = _dtPage.Select("[SCAN_CHECKED] <> 'Y' and [SCAN_ENTERED] = 'Y'").Count
            DivVerified.InnerText = _dtPage.Select("[SCAN_CHECKED] = 'Y'").Count
            DivVip.InnerText = _dtPage.Select("[PTC_PTTYPE] = 'VI'").Count
            DivVvip.InnerText = _dtPage.Select("[PTC_PTTYPE] = 'VV'").Count
            DivPrintPending.InnerText = _dtPage.Select("[SCAN_PRINTED] <> 'Y'").Count
            divtotReq.InnerText = _dtPage.Rows.Count
            If PageData.Count > 0 Then
                ' Binding new rows invalidates any earlier bill selection, so DrawTest is given an
                ' empty table to clear the test area.
                RptDetails.DataSource = PageData.CopyToDataTable()
                RptDetails.DataBind()
                DrawTest(New DataTable)
                ' The settings are read again here only to hide the order-acceptance elements when
                ' that parameter is "N".
                Dim _radParaMaster As RadiologyParameterDTO = _radBLL.GetRadiologyParaMeterSettings(Session("HoCode"), Session("OutletCode"))
                If _radParaMaster.orderAcceptenceRequResultEntry = "N" Then
                    _genFn.RunScript(Me, "$('.OrdrActnce').css('display','none');", True)
                End If
                Dim opbills As Integer = PageData.CopyToDataTable().Select("[bmc_ipopind]='OP'").Count
                Dim ipbills As Integer = PageData.CopyToDataTable().Select("[bmc_ipopind]='IP'").Count
                Dim MLC As Integer = PageData.CopyToDataTable().Select("[PTC_MLC]='Y' ").Count
                Dim emergencycount As Integer = PageData.CopyToDataTable().Select("[BMC_ER]='Y' ").Count
                Dim VVIP As Integer = PageData.CopyToDataTable().Select("[PTC_PTTYPE]='VV'").Count
                Dim VIP As Integer = PageData.CopyToDataTable().Select("[PTC_PTTYPE] = 'VI' ").Count
                SpnEmerg.InnerText = emergencycount.ToString()
                spnip.InnerText = ipbills.ToString()
                spnopcount.InnerText = opbills.ToString()
                spnmlc.InnerText = MLC.ToString()
                VVIPCount.InnerText = VVIP.ToString()
                VIPCount.InnerText = VIP.ToString()
            Else


                ' With no matching rows, an empty table is bound and the filtered counters are
                ' zeroed. hidBillslno is also cleared, so the LoadTest call in Page_Load on the
                ' next request draws no tests for the old selection.
                RptDetails.DataSource = New DataTable
                RptDetails.DataBind()
                _genFn.RunScript(Me, "ShowError('Warning','No data found');", False)
                spnip.InnerText = 0
                spnopcount.InnerText = 0
                spnmlc.InnerText = 0
                VVIPCount.InnerText = 0
                VIPCount.InnerText = 0
                SpnEmerg.InnerText = 0
                plhtests.Controls.Clear()
                DrawTest(New DataTable)
                hidBillslno.Value = ""
            End If
            ' The IP and OP tiles are set again from the unfiltered table, which gives the same
            ' figures as the tile counts above.
            Dim opcount As Integer = _dtPage.Select("[bmc_ipopind]='OP'").Count
            Dim ipcount As Integer = _dtPage.Select("[bmc_ipopind]='IP'").Count
            divopbills.InnerText = opcount
            divipbills.InnerText = ipcount

        End If
        hdnTopClick.Value = "N"
        ' SetColor runs on the client after every load, whichever branch was taken.
        _genFn.RunScript(Me, "SetColor();", False)
    End Sub
    ''' <summary>
    ''' Builds the procedure-group picker as an HTML string and places it in divNurseStationSel.
    ''' There is one list item per group returned for the module and user, sorted by description.
    ''' When no groups exist, the box is emptied and hidden.
    ''' </summary>
    Public Sub FillProcedures()
        Dim _dtPage As DataTable
        Dim _divbodyStr As String = ""
        Dim activated As String = ""
        Dim selectstatus As String = ""
        Dim count As Integer = 0
        Dim _LabBLL As New LabResultBLL
        Dim uscode As String = Session("UserCode")
        _dtPage = _LabBLL.GetProcedureGroups(Request("Module"), uscode)
        Dim srno As DataRow
        If _dtPage.Rows.Count > 0 Then
            ' Markup placed through InnerHtml is plain text to the server, so runat attributes in
            ' these strings create no server controls. ChkAll, btnNurseOk and btnNurseClose are
            ' plain HTML elements.
            _divbodyStr = "<ul style='padding:0px;margin-top:0px;min-width:230px !important'><span style='line-height: 18px;margin-left:0px;width:100%;box-sizing:border-box;margin-top: 0px;' class='DocSelTitle'><input type='checkbox' id='ChkAll' runat='server' style='float: left;margin-right: 19px;left:6px;top:2px'/>Change Procedure Groups</span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);opacity: unset;width: 14px;background: rgb(211, 71, 27);top:6px; height: 14px;padding:3px;margin-right: 0px;margin-top:18px;'>"
            _divbodyStr = _divbodyStr & "<div style='width:100%;box-sizing:border-box;max-height:265px;margin-bottom:5px;overflow-y:auto'>"
            For Each srno In _dtPage.Select("", "PGC_DESC")
                ' With no saved selection, every group starts active and checked. Otherwise a
                ' group is checked when its code appears as a substring of the raw hdnNSCode
                ' value.
                If hdnNSCode.Value <> "" Then
                    If hdnNSCode.Value.Contains(srno("PG_CODE").ToString) Then
                        activated = " class='Active' "
                        selectstatus = " checked='checked' "
                    Else
                        activated = ""
                        selectstatus = ""
                    End If
                Else
                    activated = " class='Active' "
                    selectstatus = " checked='checked' "
                End If
                count = count + 1
                ' Each item keeps its group code in data-Nscode, and its checkbox is numbered
                ' chkProcedure1, chkProcedure2 and so on in sorted order. The description is
                ' proper-cased, so "CT SCAN" shows as "Ct Scan".
                _divbodyStr = _divbodyStr & "<li data-Nscode=" & srno("PG_CODE") & "><a style='width:100% !important;box-sizing:border-box;height:30px;' href='#' " & activated & "><input type='checkbox' " & selectstatus & " id=chkProcedure" & count.ToString() & " style='float: left;margin-right: 19px;top: 3px;'/>" & Trim(StrConv(Trim(srno("PGC_DESC")), VbStrConv.ProperCase)) & "</a></li>"
            Next
            _divbodyStr = _divbodyStr & "</ul>"
            _divbodyStr = _divbodyStr & "<div style='width:100%;box-sizing:border-box;text-align:center;background-color: #f1f1f1;'>"
            _divbodyStr = _divbodyStr & "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-left: 0px !important;margin-top: 5px;margin-bottom: 5px;'/>"
            _divbodyStr = _divbodyStr & "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
            _divbodyStr = _divbodyStr & "</div>"
            divNurseStationSel.InnerHtml = _divbodyStr
        Else
            divNurseStationSel.InnerHtml = ""
            _genFn.RunScript(Me, "$('#divNurseStationSel').hide();", True)
        End If
    End Sub
    ''' <summary>
    ''' Validates both dates, collects the advanced search and group list, and reloads the list with
    ''' the filters held in the hidden fields.
    ''' </summary>
    Protected Sub btnshow_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnshow.ServerClick
        Dim _fromDate As Date
        _genFn.ConvertToDate(txtFdate.Value, _fromDate)
        Dim _toDate As Date
        _genFn.ConvertToDate(txtTdate.Value, _toDate)
        ' The dates are parsed again from the trimmed text, and this Boolean result decides the
        ' outcome. Each failure shows a message, re-runs the client's SetPagination and
        ' DateFunction, and leaves the list as it was.
        If Not (_genFn.ConvertToDate(Trim(txtFdate.Value), _fromDate)) Then
            _genFn.RunScript(Me, "ShowError('Info','Invalid from date');SetPagination();DateFunction();", True)
            Exit Sub
        End If
        If Not (_genFn.ConvertToDate(Trim(txtTdate.Value), _toDate)) Then
            _genFn.RunScript(Me, "ShowError('Info','Invalid to date');SetPagination();DateFunction();", True)
            Exit Sub
        End If
        ' Equal From and To dates are accepted. Only a From date later than the To date is
        ' rejected.
        If _fromDate > _toDate Then
            _genFn.RunScript(Me, "ShowError('Info','From date cannot be greater than To date.');SetPagination();DateFunction();", True)
            Exit Sub
        End If
        Dim sAdvSearch As String = GetFilterData()

        'Adding PG Code Filter
        Dim PageGroupCode As String = ""

        Dim _dtPage As New DataTable
        ' Same rule as on first load. Selected codes are normalised, and otherwise every permitted
        ' group is listed with a trailing comma that LoadData removes.
        If (hdnNSCode.Value.Trim.Length > 0) Then
            PageGroupCode += ToQuotedList(hdnNSCode.Value)
        Else
            Dim _LabBLL As New LabResultBLL
            Dim uscode As String = Session("UserCode")
            _dtPage = _LabBLL.GetProcedureGroups(Request.QueryString("Module"), uscode)

            If _dtPage.Rows.Count > 0 Then
                Dim PgItem As DataRow
                For Each PgItem In _dtPage.Select("", "PGC_DESC")
                    PageGroupCode &= String.Concat("'", PgItem("PG_CODE").Trim(), "',")
                Next
            End If
        End If

        LoadData(_fromDate, _toDate, hidType.Value, hidPriority.Value.Trim(), hidPrint.Value, hidverification.Value.Trim, , , PageGroupCode, sAdvSearch, ddlDate.Value.Trim())
    End Sub
    ''' <summary>
    ''' Turns the six advanced-search boxes into LIKE clauses joined with AND. Each clause matches
    ''' the text anywhere in the column. For example, patient number "12" and name "AB" give "
    ''' [PT_NO] LIKE  '%12%'  AND [PTC_NAME] LIKE '%AB%' ". Empty boxes add nothing, and all boxes
    ''' empty returns an empty string.
    ''' </summary>
    Private Function GetFilterData() As String
        Dim Filter As String = ""
        ' Each value is escaped first, so quotes and wildcard characters typed by the user cannot
        ' end the string literal or act as patterns.
        Dim rgcPatientNo As String = EscapeFilterValue(txtAptno.Value)
        Dim rgcPatientName As String = EscapeFilterValue(txtadvptname.Value)
        Dim rgcSampleNo As String = EscapeFilterValue(txtadvsampleno.Value)
        Dim rgcBillNo As String = EscapeFilterValue(txtadvbillno.Value)
        Dim rgcIpNo As String = EscapeFilterValue(txtadvipno.Value)
        Dim rgcmobileNo As String = EscapeFilterValue(txtMobileNo.Value)
        If rgcPatientNo.Trim().Length > 0 Then
            If Filter.Trim().Length > 0 Then
                Filter += " and [PT_NO] LIKE  '%" & rgcPatientNo & "%' "
            Else
                Filter += " [PT_NO] LIKE  '%" & rgcPatientNo & "%' "
            End If
        End If
        If rgcPatientName.Trim().Length > 0 Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND [PTC_NAME] LIKE '%" & rgcPatientName & "%' "
            Else
                Filter += "  [PTC_NAME] LIKE '%" & rgcPatientName & "%' "
            End If
        End If
        If rgcSampleNo.Trim().Length > 0 Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND [SRC_RADORDERNO] LIKE '%" & rgcSampleNo & "%' "
            Else
                Filter += "  [SRC_RADORDERNO] LIKE '%" & rgcSampleNo & "%' "
            End If
        End If
        If rgcBillNo.Trim().Length > 0 Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND [BM_NO] LIKE '%" & rgcBillNo & "%' "
            Else
                Filter += "  [BM_NO] LIKE '%" & rgcBillNo & "%' "
            End If
        End If
        If rgcIpNo.Trim().Length > 0 Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND [ip_no] LIKE '%" & rgcIpNo & "%' "
            Else
                Filter += "  [ip_no] LIKE '%" & rgcIpNo & "%' "
            End If
        End If
        If rgcmobileNo.Trim().Length > 0 Then
            If Filter.Trim().Length > 0 Then
                Filter += " AND [BMC_MOBILENO]  LIKE '%" & rgcmobileNo.Trim & "%' "
            Else
                Filter += "  [BMC_MOBILENO]  LIKE '%" & rgcmobileNo.Trim & "%' "
            End If
        End If
        Return Filter
    End Function
    ''' <summary>
    ''' Normalises a comma-separated code list into quoted items. Each part is trimmed of spaces and
    ''' of surrounding single quotes, empty parts are dropped, and inner quotes are doubled. For
    ''' example, " 'A', B ,,'C' " becomes "'A','B','C'". The same result comes back whether or not
    ''' the input was already quoted.
    ''' </summary>
    Private Function ToQuotedList(ByVal raw As String) As String
        Dim items As New List(Of String)
        For Each part As String In raw.Split(","c)
            Dim item As String = part.Trim().Trim("'"c)
            If item.Length > 0 Then
                items.Add("'" & item.Replace("'", "''") & "'")
            End If
        Next
        Return String.Join(",", items)
    End Function
    ''' <summary>
    ''' Escapes one value for a DataTable filter literal used with LIKE. A single quote is doubled,
    ''' and *, %, [ and ] are wrapped in brackets so they match themselves. For example, "O'N%"
    ''' becomes "O''N[%]". A Nothing input is returned as Nothing.
    ''' </summary>
    Private Function EscapeFilterValue(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Dim sb As New StringBuilder()
        For Each ch As Char In value
            Select Case ch
                Case "'"c
                    sb.Append("''")
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(ch).Append("]")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Rebinds the repeater from GetResultPrint with the current dates and groups and no in-memory
    ''' filtering. Invalid dates are raised as exceptions so that the catch block logs them and
    ''' shows a generic warning.
    ''' </summary>
    Private Sub FillRepeater()
        Try
            Dim _radBLL As New RadiologyBLL
            Dim _dtPage As New DataTable
            Dim _fromDate As Date
            If _genFn.ConvertToDate(txtFdate.Value.Trim(), _fromDate) = False Then
                Throw New Exception("Not a Valid From Date")
            End If
            Dim _toDate As Date
            If _genFn.ConvertToDate(txtTdate.Value.Trim(), _toDate) = False Then
                Throw New Exception("Not a Valid To Date")
            End If

            'Adding PG Code Filter
            Dim PageGroupCode As String = ""

            If (hdnNSCode.Value.Trim.Length > 0) Then
                PageGroupCode += ToQuotedList(hdnNSCode.Value)
            Else
                Dim _LabBLL As New LabResultBLL
                Dim uscode As String = Session("UserCode")
                _dtPage = _LabBLL.GetProcedureGroups(Request.QueryString("Module"), uscode)

                If _dtPage.Rows.Count > 0 Then
                    Dim PgItem As DataRow
                    For Each PgItem In _dtPage.Select("", "PGC_DESC")
                        PageGroupCode &= String.Concat("'", PgItem("PG_CODE").Trim(), "',")
                    Next
                End If
            End If

            ' The table from the group lookup is emptied and then replaced by the result fetch.
            ' When the result has no rows, the repeater keeps whatever it showed before.
            _dtPage.Clear()
            _dtPage = _radBLL.GetResultPrint(Session("OutletCode"), PageGroupCode.Trim(), _fromDate, _toDate, Session("HoCode"), ddlDate.Value.Trim)

            If _dtPage.Rows.Count > 0 Then
                RptDetails.DataSource = _dtPage
                RptDetails.DataBind()
            End If

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, , )
            _genFn.RunScript(Me, "ShowError('Warning','Something wrong happens');", True)
        End Try
    End Sub
    ''' <summary>
    ''' Collects the hidBillSlno value of every ticked repeater row into a quoted list. For example,
    ''' rows 101 and 102 give "'101','102'". The list is saved in hidBillslno so that Page_Load can
    ''' redraw the same tests on later postbacks, and the tests are then drawn at once.
    ''' </summary>
    Protected Sub btndummy_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndummy.ServerClick
        Dim BillNo As String = ""
        For i As Integer = 0 To RptDetails.Items.Count - 1 Step 1
            With RptDetails
                If DirectCast(.Items(i).FindControl("chkItems"), HtmlControls.HtmlInputCheckBox).Checked = True Then
                    BillNo += "'" & DirectCast(.Items(i).FindControl("hidBillSlno"), HtmlControls.HtmlInputHidden).Value & "',"
                End If
            End With
        Next
        BillNo = BillNo.TrimEnd(","c)
        hidBillslno.Value = BillNo
        LoadTest(BillNo.Trim())
    End Sub
    ''' <summary>
    ''' Fetches the result rows for the given bills and draws them. An empty bill list draws an
    ''' empty table. If the fetch returns Nothing, the test area is left as Page_Load or the
    ''' previous call drew it.
    ''' </summary>
    Private Sub LoadTest(Optional ByVal BillNo As String = "")
        If BillNo <> "" Then
            Dim _radBLL As New RadiologyBLL
            ' ToQuotedList makes "'101','102'" and "101, 102" produce the same argument.
            Dim _dtEp As DataTable = _radBLL.GetResultForPrinting(ToQuotedList(BillNo))
            If Not IsNothing(_dtEp) Then
                DrawTest(_dtEp)
            End If
        Else
            DrawTest(New DataTable)
        End If
    End Sub

    ''' <summary>
    ''' Builds the test table under plhtests. It has one shaded header row per distinct bill and one
    ''' row per test, with a checkbox and hidden inputs whose IDs end in _{counter}_{billIndex}. It
    ''' saves the bill list and the counter limit in ViewState, and the print, preview and delivery
    ''' handlers use both to find these controls again on the next postback.
    ''' </summary>
    Private Sub DrawTest(ByVal DtData As DataTable)
        Dim dataVerification As Boolean
        Dim Verifcheck As Boolean
        Dim tblMasterItems As New HtmlGenericControl("table")
        plhtests.Controls.Clear()
        tblMasterItems.Attributes.Item("cellpadding") = "0"
        tblMasterItems.Attributes.Item("cellspacing") = "0"
        tblMasterItems.Attributes.Add("class", "CommonTable")
        tblMasterItems.ID = "tblMasterItems"
        tblMasterItems.Style.Add("margin-bottom", "25px")
        tblMasterItems.Style.Add("margin-top", "0px")
        tblMasterItems.Style.Add("line-height", "15px")
        tblMasterItems.Style.Add("cursor", "pointer")

        tblMasterItems.Style.Add("text-align", "left")
        tblMasterItems.Style.Add("width", "100%")
        tblMasterItems.Style.Add("padding", "0px")
        Dim thead As New HtmlGenericControl("thead")
        Dim tr As New HtmlGenericControl("tr")
        tr.Style.Add("background-color", "#e3e2e2")
        Dim td_cycle_head_date As New HtmlGenericControl("th")
        td_cycle_head_date.Style.Add("width", "4%")
        Dim ChkAllVerification As HtmlInputCheckBox = New HtmlInputCheckBox()
        ChkAllVerification.ID = "chkAllTest"
        ChkAllVerification.Attributes.Add("onclick", "CheckAllTest(this)")
        td_cycle_head_date.Controls.Add(ChkAllVerification)
        tr.Controls.Add(td_cycle_head_date)

        Dim td_date_head_Group As New HtmlGenericControl("th")
        td_date_head_Group.Style.Add("width", "4%")

        td_date_head_Group.InnerText = "Sl#"
        tr.Controls.Add(td_date_head_Group)

        Dim td_date_head_rep As New HtmlGenericControl("th")
        td_date_head_rep.Style.Add("width", "72%")
        td_date_head_rep.InnerText = "Test"
        tr.Controls.Add(td_date_head_rep)

        Dim td_date_head_repstatus As New HtmlGenericControl("th")
        td_date_head_repstatus.Style.Add("width", "10%")
        td_date_head_repstatus.InnerText = "Verified"
        tr.Controls.Add(td_date_head_repstatus)

        thead.Controls.Add(tr)
        tblMasterItems.Controls.Add(thead)
        dataVerification = False
        Verifcheck = False
        Dim TotalCount As Integer = 0
        Dim _dtuser As DataTable
        Dim _menuBLL As New MenuBLL
        Dim strModuleCode As String = "LR"
        ' The user's menu rows for module "LR" act as permissions. When an ALLOW_PROVI_RESULT_PRNT
        ' row is present, provisional ('P') results are listed. Without it, those results are left
        ' out of the table.
        _dtuser = _menuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), strModuleCode, "S", "")
        If Not IsNothing(_dtuser) Then
            If _dtuser.Rows.Count > 0 Then
                Dim cntVerif As Integer = _dtuser.Select("[CMENU_UNIQUEID]='ALLOW_PROVI_RESULT_PRNT'").Count
                If cntVerif > 0 Then
                    dataVerification = True
                End If

                Dim cntVeriCheck As Integer = _dtuser.Select("[CMENU_UNIQUEID]='ALLOW_TO_VIEW_HIDDEN_RESU'").Count
                If cntVeriCheck > 0 Then
                    Verifcheck = True
                End If

            End If
        End If

        If Not IsNothing(DtData) Then
            If DtData.Rows.Count > 0 Then

                Dim MyDataView As New DataView(DtData)
                ' The bill header rows are the distinct combinations of bill, patient, name, bill
                ' serial and email, ordered by BM_NO as text.
                Dim dt As DataTable = MyDataView.ToTable(True, "BM_NO", "PT_NO", "PTC_NAME", "BMC_SLNO", "ptc_email")
                dt = dt.Select("", "BM_NO ASC").CopyToDataTable()
                ' The handlers take their outer loop count from this table's row count. The row
                ' order must match the billIndex suffix used in the control IDs below.
                ViewState("HeaderTable") = dt
                Dim counter As Integer = 1
                If Not IsNothing(dt) Then
                    ' When hidPrint is empty, no rows are added and only the column headings are
                    ' shown.
                    If Len(Trim(hidPrint.Value)) > 0 Then
                        For loop1 As Integer = 0 To dt.Rows.Count - 1 Step 1
                            Dim tr_HeadDate As New HtmlGenericControl("tr")
                            Dim td_HeadDate As New HtmlGenericControl("td")
                            td_HeadDate.Attributes.Item("colspan") = 3
                            td_HeadDate.Style.Add("padding", "2px")
                            td_HeadDate.Style.Add("font-size", "12px")
                            td_HeadDate.Style.Add("text-align", "left")
                            td_HeadDate.Style.Add("background-color", "#dddddd8f")
                            ' The patient name is HTML-encoded before it goes into the markup.
                            ' Long names are cut visually by the 150px ellipsis style.
                            Dim HeadInnerText As String = "<div style='float:left;'><b>Bill#  </b>" & dt.Rows(loop1).Item("BM_NO").ToString() & " <b>Patient ID </b>" & dt.Rows(loop1).Item("PT_NO").ToString() & " - </div><div style='max-width:150px;overflow:hidden;text-overflow:ellipsis;float:left;' >" & HttpUtility.HtmlEncode(dt.Rows(loop1).Item("PTC_NAME").ToString()) & "</div>"
                            HeadInnerText = HeadInnerText & "<img src='Img/Mail.png' id='img_" & loop1 & "' data-ptno='" & dt.Rows(loop1).Item("PT_NO").ToString() & "'"
                            HeadInnerText = HeadInnerText & " data-bmcslno='" & dt.Rows(loop1).Item("BMC_SLNO").ToString() & "' "
                            HeadInnerText = HeadInnerText & "data-billno='" & dt.Rows(loop1).Item("BM_NO").ToString() & "' class='NewButton btnmain'  title='Mail result'"
                            ' emailValid returns a CSS display rule, so the mail icon is visible
                            ' only when the patient email looks like an address.
                            HeadInnerText = HeadInnerText & " style='padding: 0px;margin-top: 0px; float: right; margin-right: 4%;" & Me.emailValid(dt.Rows(loop1).Item("ptc_email").ToString(), "Y") & "'   />"
                            td_HeadDate.InnerHtml = HeadInnerText.Trim
                            tr_HeadDate.Controls.Add(td_HeadDate)
                            Dim td_date_head_empty As New HtmlGenericControl("td")

                            td_date_head_empty.Style.Add("background-color", "#dddddd8f")
                            Dim hidbmnoD As HtmlInputHidden = New HtmlInputHidden()
                            hidbmnoD.ID = "hidBmNoD_" & loop1
                            hidbmnoD.Value = dt.Rows(loop1).Item("BM_NO").ToString()
                            td_date_head_empty.Controls.Add(hidbmnoD)
                            Dim hiPtNo As HtmlInputHidden = New HtmlInputHidden()
                            hiPtNo.ID = "hiPtNo_" & loop1
                            hiPtNo.Value = dt.Rows(loop1).Item("PT_NO").ToString()
                            td_date_head_empty.Controls.Add(hiPtNo)
                            Dim hidHeadPtName As HtmlInputHidden = New HtmlInputHidden()
                            hidHeadPtName.ID = "hidPtName_" & loop1
                            hidHeadPtName.Value = dt.Rows(loop1).Item("PTC_NAME").ToString()
                            td_date_head_empty.Controls.Add(hidHeadPtName)
                            tr_HeadDate.Controls.Add(td_date_head_empty)
                            tblMasterItems.Controls.Add(tr_HeadDate)

                            ' The print view decides which tests are listed. "Pending" lists
                            ' SCAN_PRINTED 'N', "All" lists 'N', 'Y' and 'B', and any other value
                            ' lists 'Y'.
                            Dim _Veri As String = ""
                            If hidPrint.Value = "Pending" Then
                                _Veri = "N"
                            ElseIf hidPrint.Value = "All" Then
                                _Veri = ""
                            Else
                                _Veri = "Y"
                            End If
                            Dim data As Object
                            If _Veri <> "" Then
                                data = DtData.Select("[BM_NO]='" & dt.Rows(loop1).Item("BM_NO").ToString() & "' AND [SCAN_PRINTED]='" & _Veri & "'")
                            Else
                                data = DtData.Select("[BM_NO]='" & dt.Rows(loop1).Item("BM_NO").ToString() & "' AND [SCAN_PRINTED] IN ('N','Y','B')")
                            End If
                            Dim verifiedCount As Integer = 0
                            If Not IsNothing(data) Then
                                For Each dw As DataRow In data
                                    ' A provisional row hidden for lack of permission gets no
                                    ' counter number, so the visible rows stay numbered 1, 2, 3
                                    ' and so on with no gaps.
                                    If (dw("SCAN_CHECKED") = "P" AndAlso dataVerification = False) Then
                                        TotalCount += 1
                                    Else
                                        Dim tr_left_det As HtmlGenericControl = New HtmlGenericControl("tr")
                                        ' Printed tests are shaded so they stand out in the "All"
                                        ' view.
                                        If (dw("SCAN_PRINTED") = "Y") Then
                                            tr_left_det.Attributes.Add("style", "background:rgb(169, 226, 255)")
                                        End If
                                        Dim td_chks As New HtmlGenericControl("td")

                                        td_cycle_head_date.Style.Add("width", "4%")
                                        Dim chkTest As HtmlInputCheckBox = New HtmlInputCheckBox()
                                        ' The counter runs across all bills and is not reset for
                                        ' each one. With two bills holding two tests and one test,
                                        ' the IDs are chkTest_1_0, chkTest_2_0 and chkTest_3_1.
                                        chkTest.ID = "chkTest_" & counter & "_" & loop1

                                        ' Only verified ('Y') or provisional ('P') tests get an
                                        ' enabled, pre-ticked box. A disabled checkbox is not
                                        ' posted back, so its Checked value reads False in the
                                        ' handlers, and other tests can never be printed,
                                        ' previewed or delivered.
                                        If dw("SCAN_CHECKED") <> "Y" AndAlso dw("SCAN_CHECKED") <> "P" Then
                                            chkTest.Disabled = True
                                            chkTest.Checked = False
                                            _genFn.RunScript(Me, "$('input[id*=chkAllTest][type = checkbox]').attr('disabled',true);", False)
                                        Else
                                            chkTest.Disabled = False
                                            chkTest.Checked = True
                                            _genFn.RunScript(Me, "$('input[id*=chkAllTest][type = checkbox]').removeAttr('disabled');", False)
                                        End If
                                        td_chks.Controls.Add(chkTest)
                                        ' These hidden inputs carry the keys that the handlers
                                        ' copy into print rows and DTOs: scan number, procedure
                                        ' and sub-procedure codes, bill serial, bill number,
                                        ' count, report status, group and check status.
                                        Dim hidScanNo As HtmlInputHidden = New HtmlInputHidden()
                                        hidScanNo.ID = "hidScanNo_" & counter & "_" & loop1
                                        hidScanNo.Value = dw("SCAN_NO").ToString()
                                        td_chks.Controls.Add(hidScanNo)
                                        Dim hidpdsubcode As HtmlInputHidden = New HtmlInputHidden()
                                        hidpdsubcode.ID = "hidpdsubcode_" & counter & "_" & loop1
                                        hidpdsubcode.Value = dw("TSC_PDCODESUB").ToString()
                                        td_chks.Controls.Add(hidpdsubcode)
                                        Dim hidItemPdCode As HtmlInputHidden = New HtmlInputHidden()
                                        hidItemPdCode.ID = "hidpdcode_" & counter & "_" & loop1
                                        hidItemPdCode.Value = dw("PD_CODE").ToString()
                                        td_chks.Controls.Add(hidItemPdCode)
                                        Dim hidItemBmcSlno As HtmlInputHidden = New HtmlInputHidden()
                                        hidItemBmcSlno.ID = "hidbmcslno_" & counter & "_" & loop1
                                        hidItemBmcSlno.Value = dw("BMC_SLNO").ToString()
                                        td_chks.Controls.Add(hidItemBmcSlno)
                                        Dim hidItemBmNo As HtmlInputHidden = New HtmlInputHidden()
                                        hidItemBmNo.ID = "hidbmno_" & counter & "_" & loop1
                                        hidItemBmNo.Value = dw("BM_NO").ToString()
                                        td_chks.Controls.Add(hidItemBmNo)
                                        Dim hidItemBmcCnt As HtmlInputHidden = New HtmlInputHidden()
                                        hidItemBmcCnt.ID = "hidbmccnt_" & counter & "_" & loop1
                                        hidItemBmcCnt.Value = dw("BMC_CNT").ToString()
                                        td_chks.Controls.Add(hidItemBmcCnt)
                                        Dim hidreptype As HtmlInputHidden = New HtmlInputHidden()
                                        hidreptype.ID = "hidreptype_" & counter & "_" & loop1
                                        hidreptype.Value = dw("SRC_REPSTATUS").ToString()
                                        td_chks.Controls.Add(hidreptype)
                                        Dim hidItemPgCode As HtmlInputHidden = New HtmlInputHidden()
                                        hidItemPgCode.ID = "hidpgcode_" & counter & "_" & loop1
                                        hidItemPgCode.Value = dw("PG_CODE").ToString()
                                        td_chks.Controls.Add(hidItemPgCode)

                                        Dim hidresstat As HtmlInputHidden = New HtmlInputHidden()
                                        hidresstat.ID = "hidresstat_" & counter & "_" & loop1
                                        hidresstat.Value = dw("SCAN_CHECKED").ToString()
                                        td_chks.Controls.Add(hidresstat)

                                        tr_left_det.Controls.Add(td_chks)

                                        Dim td_date As New HtmlGenericControl("td")

                                        td_date.Style.Add("width", "4%")
                                        td_date.InnerText = counter.ToString()
                                        tr_left_det.Controls.Add(td_date)

                                        Dim td_date_head_rep_data As New HtmlGenericControl("td")

                                        td_date_head_rep_data.Style.Add("width", "72%")
                                        td_date_head_rep_data.Attributes.Add("valign", "top")
                                        Dim divExam As New HtmlGenericControl("div")
                                        divExam.Style.Add("max-width", "260px")
                                        divExam.Style.Add("white-space", "nowrap")
                                        divExam.Style.Add("text-overflow", "ellipsis")
                                        divExam.Style.Add("overflow", "hidden")
                                        divExam.Attributes.Add("title", dw("ResultTest").ToString())
                                        divExam.InnerText = dw("ResultTest").ToString()
                                        td_date_head_rep_data.Controls.Add(divExam)
                                        tr_left_det.Controls.Add(td_date_head_rep_data)
                                        Dim td_RepStatus As New HtmlGenericControl("td")

                                        td_RepStatus.Style.Add("width", "10%")

                                        Dim repstatus As String = ""
                                        ' The Verified column shows Yes, No or Provisional. Only
                                        ' 'Y' rows add to verifiedCount, and verifiedCount
                                        ' controls the mail icon.
                                        Select Case dw("SCAN_CHECKED").ToString()
                                            Case "Y"
                                                repstatus = "Yes"
                                                verifiedCount = verifiedCount + 1
                                            Case "N"
                                                repstatus = "No"
                                            Case "P"
                                                repstatus = "Provisional"
                                        End Select
                                        td_RepStatus.InnerText = repstatus
                                        tr_left_det.Controls.Add(td_RepStatus)

                                        tblMasterItems.Controls.Add(tr_left_det)
                                        counter = counter + 1
                                    End If

                                Next
                                ' A bill with no verified test listed has its mail icon
                                ' (img_{billIndex}) hidden on the client.
                                If verifiedCount <= 0 Then
                                    _genFn.RunScript(Me, "$('#img_" & loop1 & "').hide();", True)
                                End If
                            End If
                        Next
                        ' The saved value is one more than the last number used. In the example
                        ' above it is 4, and the handlers loop j from 1 to this value, so every
                        ' numbered box is reached.
                        ViewState("TotalCount") = counter
                    End If

                End If

                plhtests.Controls.Add(tblMasterItems)
            Else
                ' With no rows, only the empty table with its headings is added, and the
                ' select-all box is unticked.
                ChkAllVerification.Checked = False

                plhtests.Controls.Clear()
                plhtests.Controls.Add(tblMasterItems)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies every ticked test into a print table and opens the preview. It saves no print status.
    ''' PrintStat is D when the printed view is shown and N otherwise.
    ''' </summary>
    Protected Sub btnpreview_ServerClick(sender As Object, e As EventArgs) Handles btnpreview.ServerClick
        Try
            Dim _dtHeader As DataTable
            Try

                Dim tblMasterItems As HtmlGenericControl
                tblMasterItems = plhtests.FindControl("tblMasterItems")
                Dim _dtPrintTest As New DataTable
                _dtPrintTest.Columns.Add("BmcSlno")
                _dtPrintTest.Columns.Add("BmcCnt")
                _dtPrintTest.Columns.Add("BmNo")
                _dtPrintTest.Columns.Add("PdCode")
                _dtPrintTest.Columns.Add("PdSubCode")
                _dtPrintTest.Columns.Add("REPTYPE")
                _dtPrintTest.Columns.Add("PGCODE")
                Dim dr As DataRow
                ' A missing HeaderTable means DrawTest has not built any bill rows for this page,
                ' so there is nothing to read back.
                _dtHeader = CType(Me.ViewState("HeaderTable"), DataTable)
                If IsNothing(_dtHeader) Then
                    _genFn.RunScript(Me, "ShowError('Warning','No data selected for print');", True)
                    _genFn.RunScript(Me, "$('#ContentPlaceHolder1_RptDetails_chkAll').show();", True)
                    Exit Sub
                End If
                ' Each bill index is tried with every counter value. Two bills with a saved count
                ' of 4 give 2 × 4 = 8 lookups, and only IDs that exist return a checkbox.
                Dim total As Double = Val(ViewState("TotalCount"))
                For i As Integer = 0 To _dtHeader.Rows.Count - 1
                    For j As Integer = 1 To CInt(total)
                        Dim chkTest As HtmlInputCheckBox = tblMasterItems.FindControl("chkTest_" & j & "_" & i)
                        If Not IsNothing(chkTest) Then
                            If chkTest.Checked Then

                                dr = _dtPrintTest.NewRow
                                dr("BmcSlno") = CType(tblMasterItems.FindControl("hidbmcslno_" & j & "_" & i), HtmlInputHidden).Value
                                dr("BmcCnt") = CType(tblMasterItems.FindControl("hidbmccnt_" & j & "_" & i), HtmlInputHidden).Value
                                dr("BmNo") = CType(tblMasterItems.FindControl("hidbmno_" & j & "_" & i), HtmlInputHidden).Value
                                dr("PdCode") = CType(tblMasterItems.FindControl("hidpdcode_" & j & "_" & i), HtmlInputHidden).Value
                                dr("PdSubCode") = CType(tblMasterItems.FindControl("hidpdsubcode_" & j & "_" & i), HtmlInputHidden).Value
                                dr("REPTYPE") = "R"
                                dr("PGCODE") = CType(tblMasterItems.FindControl("hidpgcode_" & j & "_" & i), HtmlInputHidden).Value
                                _dtPrintTest.Rows.Add(dr)

                            End If
                        End If
                    Next
                Next
                Dim _printURL As String = ""
                If hidPrint.Value = "Printed" Then
                    _printURL = "RadiologyResultPrintPreview.aspx?Page=ResultPreview&PrintStat=D"
                Else
                    _printURL = "RadiologyResultPrintPreview.aspx?Page=ResultPreview&PrintStat=N"
                End If
                'For print
                Session("PrintData") = _dtPrintTest
                ' Session("PrintData") is replaced even when nothing is ticked. The preview window
                ' opens only when at least one row was collected.
                If _dtPrintTest.Rows.Count > 0 Then
                    _genFn.RunScript(Me, "PrintPreview('" & _printURL & "');", True)
                End If
            Catch ex As Exception
                _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, , )
                _genFn.RunScript(Me, "ShowError('Warning','Something wrong happens');", True)
            End Try
        Finally

        End Try


    End Sub
    ''' <summary>
    ''' Prints directly through Resultprinting, without the repeater-selection check or the delivery
    ''' dialog that btntempPrint applies.
    ''' </summary>
    Protected Sub btnprint_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnprint.ServerClick
        Resultprinting()
    End Sub

    ''' <summary>
    ''' Saves who the ticked tests were delivered to, then prints them and reloads the list. It is
    ''' reached from the dialog that btntempPrint opens when delivery marking is on.
    ''' </summary>
    Protected Sub btnSaveResultDelivery_ServerClick(sender As Object, e As EventArgs) Handles btnSaveResultDelivery.ServerClick
        Try
            _genFn.RunScript(Me, "SetDialog();", True)
            ' A delivered-to name is required. Without one, nothing is saved and focus returns to
            ' the box.
            If txtDeliveredTo.Value.Trim.Length <= 0 Then
                _genFn.RunScript(Me, "ShowError('Warning','Please enter deliverd to');", True)
                txtDeliveredTo.Focus()
                Exit Sub
            End If
            Dim _RadBLL As New RadiologyBLL
            Dim _dtdelv As New List(Of RadiologyResultDeliveryDTO)
            Dim _boolDelv As Boolean = False
            Dim tblMasterItems As HtmlGenericControl
            tblMasterItems = plhtests.FindControl("tblMasterItems")
            Dim _dtHeader As DataTable
            _dtHeader = CType(Me.ViewState("HeaderTable"), DataTable)
            If IsNothing(_dtHeader) Then
                _genFn.RunScript(Me, "ShowError('Warning','No data selected for print');", True)
                _genFn.RunScript(Me, "$('#ContentPlaceHolder1_RptDetails_chkAll').show();", True)
                Exit Sub
            End If
            Dim total As Double = Val(ViewState("TotalCount"))
            For i As Integer = 0 To _dtHeader.Rows.Count - 1
                For j As Integer = 1 To CInt(total)
                    Dim chkTest As HtmlInputCheckBox = tblMasterItems.FindControl("chkTest_" & j & "_" & i)
                    If Not IsNothing(chkTest) Then
                        If chkTest.Checked Then
                            Dim _dto As New RadiologyResultDeliveryDTO
                            _dto.BmcSlno = CType(tblMasterItems.FindControl("hidbmcslno_" & j & "_" & i), HtmlInputHidden).Value
                            _dto.BmcCnt = CType(tblMasterItems.FindControl("hidbmccnt_" & j & "_" & i), HtmlInputHidden).Value
                            _dto.PdCode = CType(tblMasterItems.FindControl("hidpdcode_" & j & "_" & i), HtmlInputHidden).Value
                            _dto.UsCode = Session("UserCode")
                            ' Each record is for its own test only (ApplayAllBills "N"). It
                            ' carries the current user, the delivered-to text and the
                            ' all-film-details tick.
                            _dto.ApplayAllBills = "N"
                            _dto.DeliverdTo = txtDeliveredTo.Value.Trim()
                            If chkAllFilimDetails.Checked Then
                                _dto.AllFilimDetails = "Y"
                            Else
                                _dto.AllFilimDetails = "N"
                            End If
                            _dtdelv.Add(_dto)
                        End If
                    End If
                Next
            Next
            ' Printing, which also saves the print status, happens only when the delivery save
            ' returns True.
            _boolDelv = _RadBLL.SaveDeliveryOnPrinting(_dtdelv)
            If _boolDelv Then
                _genFn.RunScript(Me, " $('#DivDeliverdDetails').dialog('close');", True)
                txtDeliveredTo.Value = ""
                Resultprinting()
            Else
                _genFn.RunScript(Me, "ShowError('Warning','Error on save');", True)
            End If
            ' The list is reloaded whether or not the save succeeded. After a print, the printed
            ' tests therefore drop out of the pending view.
            btnshow_ServerClick(sender, e)
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, , )
            _genFn.RunScript(Me, "ShowError('Warning','Something wrong happens');", True)
        End Try

    End Sub
    ''' <summary>
    ''' Collects the ticked tests, saves their scan numbers as printed, and opens the preview with
    ''' PrintStat=Y only when that save returns True. It is shared by btnprint, btntempPrint and the
    ''' delivery save.
    ''' </summary>
    Private Sub Resultprinting()
        Try
            Dim Success As Boolean = False
            Dim _radBLL As New RadiologyBLL
            Dim _dtPrinted As New List(Of RadiolyPrintStatusDTO)
            Dim tblMasterItems As HtmlGenericControl
            tblMasterItems = plhtests.FindControl("tblMasterItems")
            Dim dr As DataRow
            Dim _dtHeader As DataTable
            'For Printing
            Dim dtPrint As New DataTable
            dtPrint.Columns.Add("BmcSlno")
            dtPrint.Columns.Add("BmcCnt")
            dtPrint.Columns.Add("BmNo")
            dtPrint.Columns.Add("PdCode")
            dtPrint.Columns.Add("PdSubCode")
            dtPrint.Columns.Add("REPTYPE")
            dtPrint.Columns.Add("PGCODE")
            _dtHeader = CType(Me.ViewState("HeaderTable"), DataTable)
            If IsNothing(_dtHeader) Then
                _genFn.RunScript(Me, "ShowError('Warning','No data selected for print');", True)
                _genFn.RunScript(Me, "$('#ContentPlaceHolder1_RptDetails_chkAll').show();", True)
                Exit Sub
            End If
            Dim total As Double = Val(ViewState("TotalCount"))
            For i As Integer = 0 To _dtHeader.Rows.Count - 1
                For j As Integer = 1 To CInt(total)
                    Dim chkTest As HtmlInputCheckBox = tblMasterItems.FindControl("chkTest_" & j & "_" & i)
                    If Not IsNothing(chkTest) Then
                        If chkTest.Checked Then
                            Dim _dto As New RadiolyPrintStatusDTO
                            ' Each ticked test produces two things: a scan number for the status
                            ' update and a row in the print table the preview page reads from
                            ' Session.
                            _dto.ScanNo = CType(tblMasterItems.FindControl("hidScanNo_" & j & "_" & i), HtmlInputHidden).Value
                            _dtPrinted.Add(_dto)
                            'For Printing
                            dr = dtPrint.NewRow
                            dr("BmcSlno") = CType(tblMasterItems.FindControl("hidbmcslno_" & j & "_" & i), HtmlInputHidden).Value
                            dr("BmcCnt") = CType(tblMasterItems.FindControl("hidbmccnt_" & j & "_" & i), HtmlInputHidden).Value
                            dr("BmNo") = CType(tblMasterItems.FindControl("hidbmno_" & j & "_" & i), HtmlInputHidden).Value
                            dr("PdCode") = CType(tblMasterItems.FindControl("hidpdcode_" & j & "_" & i), HtmlInputHidden).Value
                            dr("PdSubCode") = CType(tblMasterItems.FindControl("hidpdsubcode_" & j & "_" & i), HtmlInputHidden).Value
                            dr("REPTYPE") = "R"
                            dr("PGCODE") = CType(tblMasterItems.FindControl("hidpgcode_" & j & "_" & i), HtmlInputHidden).Value
                            dtPrint.Rows.Add(dr)
                        End If
                    End If
                Next
            Next
            ' The print table is stored in Session before the checks below, so it is replaced even
            ' when nothing is printed.
            Session("PrintData") = dtPrint
            Dim _printURL As String = "RadiologyResultPrintPreview.aspx?Page=ResultPrint&PrintStat=Y"
            ' With no ticked test, the warning about partial results is shown. Unverified tests
            ' have disabled boxes, so a selection made up only of such tests ends here.
            If _dtPrinted.Count > 0 Then
                Success = _radBLL.SavePrintStatus(_dtPrinted)
            Else
                _genFn.RunScript(Me, "ShowError('Warning','Partial result cannot be print');", True)
                Exit Sub
            End If
            'For print
            If Success Then
                _genFn.RunScript(Me, "PrintPreview('" & _printURL & "');", True)
            Else
                _genFn.RunScript(Me, "ShowError('Warning','Something wrong happens');", True)
            End If
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, , )
            _genFn.RunScript(Me, "ShowError('Warning','Something wrong happens');", True)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Reprints the ticked tests with PrintStat=D. It saves no print status and opens no delivery
    ''' dialog.
    ''' </summary>
    Protected Sub btnprinted_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnprinted.ServerClick

        Dim tblMasterItems As HtmlGenericControl
        tblMasterItems = plhtests.FindControl("tblMasterItems")
        Dim dr As DataRow
        Dim _dtHeader As DataTable
        'For Printing
        Dim dtPrint As New DataTable
        dtPrint.Columns.Add("BmcSlno")
        dtPrint.Columns.Add("BmcCnt")
        dtPrint.Columns.Add("BmNo")
        dtPrint.Columns.Add("PdCode")
        dtPrint.Columns.Add("PdSubCode")
        dtPrint.Columns.Add("REPTYPE")
        dtPrint.Columns.Add("PGCODE")
        _dtHeader = CType(Me.ViewState("HeaderTable"), DataTable)
        If IsNothing(_dtHeader) Then
            _genFn.RunScript(Me, "ShowError('Warning','Please select any result to print');", False)
            Exit Sub
        End If
        Dim total As Double = Val(ViewState("TotalCount"))
        For i As Integer = 0 To _dtHeader.Rows.Count - 1
            For j As Integer = 1 To CInt(total)
                Dim chkTest As HtmlInputCheckBox = tblMasterItems.FindControl("chkTest_" & j & "_" & i)
                If Not IsNothing(chkTest) Then
                    If chkTest.Checked Then

                        'For Printing
                        dr = dtPrint.NewRow
                        dr("BmcSlno") = CType(tblMasterItems.FindControl("hidbmcslno_" & j & "_" & i), HtmlInputHidden).Value
                        dr("BmcCnt") = CType(tblMasterItems.FindControl("hidbmccnt_" & j & "_" & i), HtmlInputHidden).Value
                        dr("BmNo") = CType(tblMasterItems.FindControl("hidbmno_" & j & "_" & i), HtmlInputHidden).Value
                        dr("PdCode") = CType(tblMasterItems.FindControl("hidpdcode_" & j & "_" & i), HtmlInputHidden).Value
                        dr("PdSubCode") = CType(tblMasterItems.FindControl("hidpdsubcode_" & j & "_" & i), HtmlInputHidden).Value
                        dr("REPTYPE") = "R"
                        dr("PGCODE") = CType(tblMasterItems.FindControl("hidpgcode_" & j & "_" & i), HtmlInputHidden).Value
                        dtPrint.Rows.Add(dr)
                    End If
                End If
            Next
        Next
        Dim _printURL As String = "RadiologyResultPrintPreview.aspx?Page=ResultPrint&PrintStat=D"
        'For print
        Session("PrintData") = dtPrint
        If dtPrint.Rows.Count > 0 Then

            _genFn.RunScript(Me, "PrintPreview('" & _printURL & "');", True)
        Else
            _genFn.RunScript(Me, "ShowError('Warning','Please select any result to print');", True)
        End If

    End Sub
    ''' <summary>
    ''' Registers a script block with the ScriptManager. When addScriptTag is True, the code is
    ''' wrapped in a jQuery document-ready callback.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If (addScriptTag = True) Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' The key joins the current second with Rnd(1500). ScriptManager ignores a second block
        ' registered under the same key, so the random part keeps two calls in the same second
        ' apart.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
    ''' <summary>
    ''' Requires at least one ticked bill in the repeater. It then either opens the delivery dialog,
    ''' when the delivery-marking flag is "Y", or prints straight away through Resultprinting.
    ''' </summary>
    Protected Sub btntempPrint_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btntempPrint.ServerClick
        Try
            Dim IsChecked As Boolean = False
            For i As Integer = 0 To RptDetails.Items.Count - 1 Step 1
                With RptDetails
                    If DirectCast(.Items(i).FindControl("chkItems"), HtmlControls.HtmlInputCheckBox).Checked = True Then
                        IsChecked = True
                        Exit For
                    End If
                End With
            Next
            If IsChecked = False Then
                RunScript("ShowError('Warning','No data selected for print');", False)
                Exit Sub
            End If
            ' hidDelvStatus was filled from the parameter settings on first load and is carried in
            ' the page.
            If hidDelvStatus.Value = "Y" Then
                Dim _dtHeader As DataTable
                _dtHeader = CType(Me.ViewState("HeaderTable"), DataTable)
                If IsNothing(_dtHeader) Then
                    _genFn.RunScript(Me, "ShowError('Warning','No data selected for print');", True)
                    _genFn.RunScript(Me, "$('#ContentPlaceHolder1_RptDetails_chkAll').show();", True)
                    Exit Sub
                End If
                Dim tblMasterItems As HtmlGenericControl
                tblMasterItems = plhtests.FindControl("tblMasterItems")
                ' The dialog shows only the first bill header, index 0, even when several bills
                ' are selected. A blank patient number is shown as "--".
                lblPtNo.InnerText = If(DirectCast(tblMasterItems.FindControl("hiPtNo_0"), HtmlInputHidden).Value.Trim().Length > 0, DirectCast(tblMasterItems.FindControl("hiPtNo_0"), HtmlInputHidden).Value.Trim(), "--")
                lblPtName.InnerText = DirectCast(tblMasterItems.FindControl("hidPtName_0"), HtmlInputHidden).Value
                lblBillNo.InnerText = DirectCast(tblMasterItems.FindControl("hidBmNoD_0"), HtmlInputHidden).Value
                lblDeliverdBy.InnerText = Session("UserName")
                ' The dialog is opened on the client. Saving it posts to btnSaveResultDelivery,
                ' which performs the print.
                _genFn.RunScript(Me, "SetDialog();", True)
            Else
                Resultprinting()
            End If
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, , )
            _genFn.RunScript(Me, "ShowError('Warning','Error on printing');", True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a CSS display rule for the mail icon. DBNull gives none. A text that passes
    ''' IsValidEmailFormat gives block when ChkStatus is "Y" and none otherwise. DrawTest passes
    ''' ToString(), so a DBNull email arrives as "" and fails the format check.
    ''' </summary>
    Public Function emailValid(email As Object, ChkStatus As Char) As String
        Dim displayStyle As String
        If (IsDBNull(email) = True) Then
            displayStyle = "display:none;"
        Else
            If (Me.IsValidEmailFormat(email)) Then

                If (ChkStatus = "Y") Then
                    displayStyle = "display:block;"
                Else
                    displayStyle = "display:none;"

                End If
            Else
                displayStyle = "display:none;"
            End If

        End If

        Return displayStyle
    End Function

    Public Function IsValidEmailFormat(ByVal emailAddress As String) As Boolean

        Dim isValidEmail As New Regex("([\w-+]+(?:\.[\w-+]+)*@(?:[\w-]+\.)+[a-zA-Z]{2,7})")

        If isValidEmail.IsMatch(emailAddress) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns "" for DBNull. When the trimmed text is longer than 16 characters, it returns the
    ''' first 16 characters of the untrimmed text. For example, an 18-letter value
    ''' "ABCDEFGHIJKLMNOPQR" gives "ABCDEFGHIJKLMNOP". Otherwise the value is returned as it is.
    ''' </summary>
    Public Function TimData(ByVal Val As Object) As String
        Dim _val As String
        If (IsDBNull(Val) = True) Then
            _val = ""
        Else
            If (Val.ToString().Trim.Length > 16) Then
                _val = Val.ToString().Substring(0, 16)
            Else
                _val = Val
            End If
        End If
        Return _val
    End Function

    ''' <summary>
    ''' Loads all results for one bill serial, keeps the verified ones as the print table for the
    ''' preview page, and fills the mail confirmation dialog with patient and bill details. It stops
    ''' with a warning when no result is verified.
    ''' </summary>
    Protected Sub btnMailSend_ServerClick(sender As Object, e As EventArgs) Handles btnMailSend.ServerClick
        Try
            Dim result As DataTable
            Dim _dtAllTest As New DataTable
            _dtAllTest.Columns.Add("BmcSlno")
            _dtAllTest.Columns.Add("BmcCnt")
            _dtAllTest.Columns.Add("BmNo")
            _dtAllTest.Columns.Add("PdCode")
            _dtAllTest.Columns.Add("PdSubCode")
            _dtAllTest.Columns.Add("REPTYPE")
            _dtAllTest.Columns.Add("PGCODE")
            Dim _radBLL As New RadiologyBLL
            'For Printing
            result = _radBLL.GetResultForPrinting("'" & hidBmcSlno.Value.Trim().Replace("'", "''") & "'")

            If result.Select("[SCAN_CHECKED]='Y'").Length > 0 Then
                For Each dw As Object In result.Select("[SCAN_CHECKED]='Y'").CopyToDataTable().Rows
                    Dim dr As DataRow
                    dr = _dtAllTest.NewRow
                    dr("BmcSlno") = dw("BMC_SLNO")
                    dr("BmcCnt") = dw("BMC_CNT")
                    dr("BmNo") = dw("BM_NO")
                    dr("PdCode") = dw("PD_CODE")
                    dr("PdSubCode") = dw("PD_CODE")
                    dr("REPTYPE") = "R"
                    dr("PGCODE") = dw("pg_code")
                    _dtAllTest.Rows.Add(dr)
                    ' AcceptChanges only marks the new row as unchanged. The values copied into it
                    ' are not affected.
                    _dtAllTest.AcceptChanges()
                Next
            Else
                _genFn.RunScript(Me, "ShowError('Warning','There is no verified result found for mailing');", True)
                Exit Sub
            End If


            If _dtAllTest.Rows.Count > 0 Then
                ' The table is stored only when it has rows. The verified check above already
                ' guarantees at least one.
                Session("PrintData") = _dtAllTest
            End If
            Dim _htmlmsg As StringBuilder = New StringBuilder
            _htmlmsg.Append("<table cellspace='0' cellpading='0' style='width: 100%;margin-top: 33px;min-height: 200px;'>")
            _htmlmsg.Append("<tr>")
            _htmlmsg.Append("<td style='width:20%' ><b>Patient Name:</b></td>")
            ' The header takes patient, email and bill from the first returned row, which may be
            ' an unverified test. The name and email are HTML-encoded.
            _htmlmsg.Append("<td style='width:70%'><b style='color: rgba(0, 54, 194, 0.89);'>" & HttpUtility.HtmlEncode(result.Rows(0).Item("PTC_NAME").ToString()) & "</b></td>")
            _htmlmsg.Append("<td rowspan='3'><img src='img/email.png' style='  position: fixed;  margin-top: -44px;width:74px;margin-left: -52px;  border-radius: 72px;  border: 1px solid white;  box-shadow: -5px 5px 7px gray;'/></td>")
            _htmlmsg.Append("</tr>")
            _htmlmsg.Append("<tr>")
            _htmlmsg.Append("<td style='width:20%'><b>Patient ID:</b></td>")
            _htmlmsg.Append("<td style='width:70%'><b style='color: rgba(0, 54, 194, 0.89);'>" & result.Rows(0).Item("PT_NO") & "</b></td>")
            _htmlmsg.Append("</tr>")
            _htmlmsg.Append("<tr>")
            _htmlmsg.Append("<td style='width:20%'><b>Email:</b></td>")
            _htmlmsg.Append("<td style='width:70%'><b style='color: rgba(0, 54, 194, 0.89);'>" & HttpUtility.HtmlEncode(result.Rows(0).Item("ptc_email").ToString()) & "</b></td>")
            _htmlmsg.Append("</tr>")
            _htmlmsg.Append("<tr>")
            _htmlmsg.Append("<td style='width:20%'><b>Bill#:</b></td>")
            _htmlmsg.Append("<td><b style='color: rgba(0, 54, 194, 0.89);'>" & result.Rows(0).Item("BM_NO") & "</b></td>")
            _htmlmsg.Append("</tr>")
            _htmlmsg.Append("</table>")
            _htmlmsg.Append("<div style='width:100%; background-color: rgb(0, 114, 198);'>")
            _htmlmsg.Append("<div style='width: 100%; float: left;background-color: #686968;height: 30px;padding-top: 12px;margin-left: -6px;padding-left: 9px;'>")
            _htmlmsg.Append("<input type='button' id='btnSend' style=' float: left;' value='Send Mail' class='NewButton' title='click Here To Send Mail' />&nbsp;&nbsp;&nbsp;<input type='button' style='width: 17%; float: left;margin-left: 14px;' id='btnCancel' value='Cancel' class='NewButton' title='click Here To Cancel' />")
            _htmlmsg.Append("<div style='display:none;float: left;' id='DivSendingLoading'><img style='height: 18px;' src='../PP/img/loading.gif' id='imgloading' /><label style='color:#fff;'>Sending Mail.....</label></div><div style='display:none;float: left;' id='DivSendingCompleted'>Sending Completed</div>")
            _htmlmsg.Append("</div>")

            ' The Send Mail and Cancel buttons in this markup are plain HTML inputs, so client
            ' script must handle them after OpenMailDialog shows the box.
            DivMailConfirm.InnerHtml = _htmlmsg.ToString()
            _genFn.RunScript(Me, "OpenMailDialog();", True)

        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Warning','Error occured');", False)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, , )
        End Try
    End Sub

    ''' <summary>
    ''' Builds an index table with one row for each ticked bill in the repeater, puts it in
    ''' Session("IndexData"), and opens the preview with Page=ResultIndex.
    ''' </summary>
    Protected Sub btnprintIndex_ServerClick(sender As Object, e As EventArgs) Handles btnprintIndex.ServerClick
        Try

            Dim _dtAllIndex As New DataTable
            _dtAllIndex.Columns.Add("FromDate")
            _dtAllIndex.Columns.Add("ToDate")
            _dtAllIndex.Columns.Add("BmNo")
            _dtAllIndex.Columns.Add("BillDate")
            _dtAllIndex.Columns.Add("Ptno")
            _dtAllIndex.Columns.Add("Name")
            Dim dr As DataRow
            Dim ToPrint As Boolean = False
            Try

                For i As Integer = 0 To RptDetails.Items.Count - 1 Step 1
                    With RptDetails
                        If DirectCast(.Items(i).FindControl("chkItems"), HtmlControls.HtmlInputCheckBox).Checked = True Then
                            dr = _dtAllIndex.NewRow
                            ' The From and To text is copied into every row exactly as typed in
                            ' the boxes, without parsing.
                            dr("FromDate") = txtFdate.Value
                            dr("ToDate") = txtTdate.Value
                            dr("BmNo") = DirectCast(.Items(i).FindControl("hidBillNo"), HtmlControls.HtmlInputHidden).Value
                            dr("BillDate") = DirectCast(.Items(i).FindControl("hidBillDate"), HtmlControls.HtmlInputHidden).Value
                            dr("Ptno") = DirectCast(.Items(i).FindControl("hidPatientNo"), HtmlControls.HtmlInputHidden).Value
                            dr("Name") = DirectCast(.Items(i).FindControl("hidptname"), HtmlControls.HtmlInputHidden).Value
                            _dtAllIndex.Rows.Add(dr)
                            If ToPrint = False Then
                                ToPrint = True
                            End If
                        End If
                    End With
                Next
                ' With no bill ticked, a warning is shown and the previous Session("IndexData") is
                ' left unchanged.
                If ToPrint = False Then
                    _genFn.RunScript(Me, "ShowError('Warning','Please select any bill');", False)
                    Exit Sub
                End If
                Dim _printURL As String = "RadiologyResultPrintPreview.aspx?Page=ResultIndex"
                Session("IndexData") = _dtAllIndex
                If _dtAllIndex.Rows.Count > 0 Then
                    _genFn.RunScript(Me, "PrintPreview('" & _printURL & "');", True)
                End If
            Catch ex As Exception
                _genFn.RunScript(Me, "ShowError('Warning','Error occured');", False)
                _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, , )
            End Try
        Finally

        End Try
    End Sub
End Class
