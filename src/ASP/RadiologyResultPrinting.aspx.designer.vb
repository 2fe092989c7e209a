Namespace ASP
Partial Public Class radiology_radiologyresultprinting_aspx

    '''<summary>
    '''hidScrollHeight control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidScrollHeight As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtFdate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFdate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtTdate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtTdate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''ddlDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ddlDate As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''btnshow control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnshow As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''DivResultEntry control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivResultEntry As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''TypeAllButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TypeAllButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''TypeIPButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TypeIPButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''TypeOPButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TypeOPButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''PrioAllButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PrioAllButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''PrioNormalButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PrioNormalButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''PrioEmergButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PrioEmergButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''PrintAllButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PrintAllButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''PrintPendingButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PrintPendingButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''PrintPrintedButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PrintPrintedButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''VerifAllButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VerifAllButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''VerifVerifiedButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VerifVerifiedButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''VerifiedPartialButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VerifiedPartialButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divNurseStationSel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divNurseStationSel As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hidType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidType As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPriority control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPriority As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPrint control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPrint As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidverification control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidverification As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtAptno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtAptno As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtadvptname control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtadvptname As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtadvsampleno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtadvsampleno As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtadvbillno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtadvbillno As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtadvipno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtadvipno As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtMobileNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtMobileNo As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hdnNSCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnNSCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''RptDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RptDetails As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''plhtests control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents plhtests As Global.System.Web.UI.WebControls.PlaceHolder

    '''<summary>
    '''divopbills control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divopbills As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''RadOP control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadOP As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''divipbills control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divipbills As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''RadIp control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadIp As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''DivEmergency control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivEmergency As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''radEmergency control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents radEmergency As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''DivPrintPending control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivPrintPending As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''RadPrintPending control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadPrintPending As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''DivVerified control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivVerified As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''RadVerified control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadVerified As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''DivParitlayVerified control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivParitlayVerified As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''RadPartiallyViry control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadPartiallyViry As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''DivVip control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivVip As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''RadVip control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadVip As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''DivVvip control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivVvip As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''RadVVip control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadVVip As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''divtotReq control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divtotReq As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''radTotal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents radTotal As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''hdnTotTxt control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnTotTxt As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidBillslno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidBillslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''btndummy control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btndummy As Global.System.Web.UI.HtmlControls.HtmlInputSubmit

    '''<summary>
    '''btnfilter control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnfilter As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnAdvearch control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnAdvearch As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''spnopcount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents spnopcount As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''spnmlc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents spnmlc As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''spnip control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents spnip As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''SpnEmerg control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents SpnEmerg As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''VVIPCount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VVIPCount As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''VIPCount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VIPCount As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''btnpreview control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnpreview As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btntempPrint control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btntempPrint As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''hidDelvStatus control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidDelvStatus As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''btnprint control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnprint As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnprintIndex control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnprintIndex As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnprinted control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnprinted As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''lblPtNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPtNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblPtName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPtName As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblBillNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblBillNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblDeliverdBy control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDeliverdBy As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtDeliveredTo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtDeliveredTo As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''chkAllFilimDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkAllFilimDetails As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''btnSaveResultDelivery control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnSaveResultDelivery As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnCancel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnCancel As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''hidBmcSlno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidBmcSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidBmcCnt control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidBmcCnt As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidBmNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidBmNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidpdCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidpdCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPtNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPtNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPgCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPgCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Hidptname control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hidptname As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidptEmail control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidptEmail As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnTopClick control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnTopClick As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''btnMailSend control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnMailSend As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''DivMailConfirm control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivMailConfirm As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''printupdate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents printupdate As Global.System.Web.UI.UpdatePanel
End Class
End Namespace
