Option Strict On
Option Explicit On

Partial Public Class NS_DischargeRequest

    '''<summary>
    '''ScriptManager1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''divLbl_pId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divLbl_pId As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hdnServerDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnServerDate As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''divLbl_PatientName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divLbl_PatientName As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divLbl_DocName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divLbl_DocName As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divLbl_IpNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divLbl_IpNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divLbl_AdmitDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divLbl_AdmitDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divLbl_NursingStation control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divLbl_NursingStation As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divLbl_RoomType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divLbl_RoomType As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Div_Room control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Div_Room As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divLbl_BedNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divLbl_BedNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txt_DischargeDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_DischargeDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''divlbl_Discharge control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divlbl_Discharge As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lbl_DischargeReason control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_DischargeReason As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''AccordionState control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents AccordionState As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''op_DischargeReason control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents op_DischargeReason As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''divlbl_Doctorlist control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divlbl_Doctorlist As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lbl_DocCaption control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_DocCaption As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lbl_DoctorName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_DoctorName As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtDoctorlist control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtDoctorlist As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hdnDoctorcode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnDoctorcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''divtxt_Doctorlist control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divtxt_Doctorlist As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hidSelectedDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidSelectedDate As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''headerMedicine control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents headerMedicine As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rptPendMediDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rptPendMediDetails As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''divPendMediDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divPendMediDetails As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hRefundReq control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hRefundReq As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rptRefundReq control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rptRefundReq As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''divRefundReq control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divRefundReq As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''headerProcedure control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents headerProcedure As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rptPendProcDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rptPendProcDetails As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''divPendProcDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divPendProcDetails As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtChangeEvent control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtChangeEvent As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''btSave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btSave As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''DischargeRequest control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DischargeRequest As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
