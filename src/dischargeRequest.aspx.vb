' Code-behind for a page where staff send or cancel a discharge request for the inpatient named by
' the IpNo query value. Page_Load binds the pending medicine, procedure and refund lists on every
' request, and fills the patient header only on the first request. LoadPageContent reads the
' discharge-request status and writes "ReqDis" or "CanReq" into the hidden txtChangeEvent field,
' and SaveButton_Click branches on that field to call RequestDischarge or CancelDischarge.
' Feedback reaches the browser as registered script blocks that call client functions such as
' ShowError, SplRequest and DivAccordion. Exceptions in the loaders and actions are logged through
' GenFunction.AddToLogFile and not rethrown.
Imports System.IO
Imports System.Web.UI
Imports System.Data
Imports System.Web.UI.Page

Partial Class NS_DischargeRequest
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Date picker setup and the message reset run on every request, postbacks included. The header
    ''' loads only on the first request because SaveButton_Click reloads it after its own action.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objGenFun As New GenFunction
        objGenFun.RunScript(Me, "SetDatePicker();", False)
        ' An empty message registers a script that empties and hides divMessage, so a message from
        ' an earlier response does not stay on screen.
        Me.ShowMessage("")
        If Not IsPostBack Then
            LoadPageContent()

        End If
        LoadPendingMedicineList()
        LoadPendingProcedureList()
        LoadPendingRefundMedList()

    End Sub

    ''' <summary>
    ''' The checklist gate runs first, and a failure exits before any discharge change and without
    ''' reloading the page content.
    ''' </summary>
    Protected Sub SaveButton_Click(sender As Object, e As EventArgs) Handles btSave.Click
        ''CHECK CHECKLIST
        Dim objGenFun As New GenFunction
        Dim objMandatPage As New Cylaza.Sysatro.CAS.Domain.MandatoryPageParameterSettingBLL
        ' The checklist check runs only when ChkDynForm is "Y" and FormCode is non-empty;
        ' otherwise the code goes straight to the discharge action.
        If Request("ChkDynForm") = "Y" And Request("FormCode") <> "" Then
            Dim FormCode As String = Request("FormCode")
            Dim IpNo As String = Request("IpNo")
            Dim Success As Boolean = objMandatPage.ValidateMandatoryPages(FormCode, IpNo, "IP")
            If Not Success Then
                objGenFun.RunScript(Me, "ShowError('Warning','Prepare discharge checklist and try again');", False)
                objGenFun.RunScript(Me, "DivAccordion();", False)
                Exit Sub
            End If
        End If

        ''REQUEST DISCHARGE
        If txtChangeEvent.Value = "ReqDis" Then

            ' Any txtChangeEvent value other than "ReqDis" falls through to the cancel branch.
            Dim blnIsSaved As Boolean = Me.RequestDischarge()
            If blnIsSaved = True Then
                Dim scriptstr As String

                scriptstr = " $('#SaveButton').attr('disabled', 'disabled');"
                ' Each key joins a timestamp to the second with a random fraction in [0,1) from
                ' Rnd. Blocks registered in the same response therefore get distinct keys and are
                ' not dropped as duplicates.
                ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(500), scriptstr, True)
                hdnDoctorcode.Value = ""
            End If

        Else
            ''CANCEL DISCHARGE
            If Me.CancelDischarge() = True Then
                ' After a cancel, the request inputs go back to their defaults (no date, no
                ' doctor, reason "R") so the form is ready for a new request.
                hidSelectedDate.Value = ""
                Me.RunScript("ShowError('Info','Data Saved Successfully');")

                txtDoctorlist.Value = ""
                hdnDoctorcode.Value = ""
                op_DischargeReason.Value = "R"
                objGenFun.RunScript(Me, "SplRequest()", False)

                Dim scriptstr As String

                scriptstr = " $('#SaveButton').attr('disabled', 'disabled');"
                ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(500), scriptstr, True)
            End If
        End If
        ' Reloading after either branch makes the button caption, txtChangeEvent and the discharge
        ' fields match whatever status the database now reports.
        LoadPageContent()
        objGenFun.RunScript(Me, "DivAccordion();", False)
    End Sub

    ''' <summary>
    ''' Binds the pending procedures for IpNo to its repeater; this loader has no Try, so a failure
    ''' propagates to the caller.
    ''' </summary>
    Private Sub LoadPendingProcedureList()

        Dim dtblPendProcList As New DataTable
        Dim objInPatBLL As New Cylaza.Sysatro.CAS.Domain.InPatientBLL
        Dim objGenFun As New GenFunction
        dtblPendProcList = objInPatBLL.LoadPendingProcedureList(Request("IpNo"))
        rptPendProcDetails.DataSource = dtblPendProcList
        rptPendProcDetails.DataBind()


    End Sub

    ''' <summary>
    ''' Same pattern as the procedure list, bound to the medicine repeater.
    ''' </summary>
    Private Sub LoadPendingMedicineList()

        Dim dtblPendMediList As New DataTable
        Dim objInPatBLL As New Cylaza.Sysatro.CAS.Domain.InPatientBLL
        Dim objGenFun As New GenFunction
        dtblPendMediList = objInPatBLL.LoadPendingMedicineList(Request("IpNo"))
        rptPendMediDetails.DataSource = dtblPendMediList
        rptPendMediDetails.DataBind()


    End Sub

    ''' <summary>
    ''' Keeps only refund rows whose BDN_RETQTY is 0, newest MRD_DATE first, and clears the table
    ''' when none match so the repeater renders empty. The match count is checked first because
    ''' CopyToDataTable throws on an empty row set.
    ''' </summary>
    Private Sub LoadPendingRefundMedList()
        Try : Dim dtblRefundList As New DataTable
            Dim objMedRefundBLL As New Cylaza.Sysatro.CAS.Domain.NSMedRefundReqBLL
            Dim objGenFun As New GenFunction

            dtblRefundList = objMedRefundBLL.LoadRefundList(Request("IpNo"), "", Nothing)
            If dtblRefundList.Rows.Count > 0 Then
                If dtblRefundList.Select("BDN_RETQTY=0 and BDN_RETQTY=0", "").Length > 0 Then

                    dtblRefundList = dtblRefundList.Select("BDN_RETQTY=0 and BDN_RETQTY=0", "MRD_DATE DESC").CopyToDataTable

                Else
                    dtblRefundList.Clear()
                End If
            End If
            rptRefundReq.DataSource = dtblRefundList
            rptRefundReq.DataBind()


        Catch ex As Exception

            Dim objGenFunc As New GenFunction

            ' The method name and raw URL are logged, and the repeater is left as it was.
            objGenFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the header from row 0 of GetInPatientInfo and switches the form between request and
    ''' cancel mode. A missing row or a null column throws, and the exception is logged, so the page
    ''' can end up only partly filled.
    ''' </summary>
    Private Sub LoadPageContent()
        Try


            ' Invariant culture keeps the separators fixed as "/"; the month has no leading zero
            ' and the day always has two digits.
            hdnServerDate.Value = DateTime.Now.ToString("yyyy/M/dd", System.Globalization.CultureInfo.InvariantCulture)

            Dim objInpatBLL As New Cylaza.Sysatro.CAS.Domain.InPatientBLL
            Dim dtblInpat As New DataTable
            Dim objGenFun As New GenFunction
            dtblInpat = objInpatBLL.GetInPatientInfo(Request.QueryString("IpNo").ToString())

            'Patient Info
            divLbl_pId.InnerText = Request.QueryString("Pt_No").ToString()
            divLbl_IpNo.InnerText = Request.QueryString("IpNo").ToString()

            divLbl_AdmitDate.InnerText = objGenFun.GetDateString(dtblInpat.Rows(0)("AdmitDate"), "dd/MM/yyyy hh:mm:ss tt")
            ' Builds "<span>Gender/…</span>" with only the non-zero age parts. For example, gender
            ' M, YearAge 2, MonthAge 0 and DayAge 5 give "<span>M/2Y 5D</span>". Gender is
            ' HTML-encoded because the result goes into InnerHtml.
            Dim strAge As String = "<span>"
            strAge = strAge & Server.HtmlEncode(Convert.ToString(dtblInpat.Rows(0)("Gender"))) + "/"
            ' AndAlso keeps the numeric comparison from running on a DBNull value.
            If Not IsDBNull(dtblInpat.Rows(0)("YearAge")) AndAlso dtblInpat.Rows(0)("YearAge") > 0 Then
                strAge = strAge + dtblInpat.Rows(0)("YearAge").ToString + "Y "
            End If
            If Not IsDBNull(dtblInpat.Rows(0)("MonthAge")) AndAlso dtblInpat.Rows(0)("MonthAge") > 0 Then
                strAge = strAge + dtblInpat.Rows(0)("MonthAge").ToString + "M "
            End If
            If Not IsDBNull(dtblInpat.Rows(0)("DayAge")) AndAlso dtblInpat.Rows(0)("DayAge") > 0 Then
                strAge = strAge + dtblInpat.Rows(0)("DayAge").ToString + "D"
            End If
            strAge = strAge + "</span>"
            ' Only the name is encoded here; the span markup has to stay raw, and the other labels
            ' use InnerText.
            divLbl_PatientName.InnerHtml = Server.HtmlEncode(Convert.ToString(dtblInpat.Rows(0)("PatientName"))) & ",    " & strAge

            divLbl_DocName.InnerText = "Dr. " + dtblInpat.Rows(0)("DoctorName")
            divLbl_NursingStation.InnerText = dtblInpat.Rows(0)("NursingStation")

            divLbl_RoomType.InnerText = dtblInpat.Rows(0)("RoomType")

            ' RMC_DESC may be null, so the room shows blank instead of throwing.
            If Not IsDBNull(dtblInpat.Rows(0)("RMC_DESC")) Then
                Dim strRoom As String = dtblInpat.Rows(0)("RMC_DESC")
                Div_Room.InnerText = strRoom
            Else
                Div_Room.InnerText = ""
            End If
            divLbl_BedNo.InnerText = dtblInpat.Rows(0)("BedNo")


            ' A status of "Y" means a request is already on file, so the page switches to cancel
            ' mode and shows the stored date and reason read-only.
            If dtblInpat.Rows(0)("IPC_DICREQSTATUS") = "Y" Then

                Dim dtblDischargeInfo As DataTable = New DataTable
                dtblDischargeInfo = objInpatBLL.DischargeDetail(Request.QueryString("IpNo").ToString())
                If dtblDischargeInfo.Rows.Count > 0 Then

                    txt_DischargeDate.Value = dtblDischargeInfo.Rows(0)("DischargeDate")
                    txt_DischargeDate.Disabled = True
                    btSave.Text = "Cancel Discharge Request"
                    txtChangeEvent.Value = "CanReq"

                    ' The reason dropdown is hidden and the stored code is shown as text. A code
                    ' outside the six mapped letters leaves the label unchanged.
                    op_DischargeReason.Visible = False
                    txt_DischargeDate.Disabled = True
                    Dim str As String = dtblDischargeInfo.Rows(0)("DischReason").ToString()

                    If (str = "R") Then
                        lbl_DischargeReason.InnerText = "Recovered"
                    ElseIf (str = "E") Then
                        lbl_DischargeReason.InnerText = "Expired"
                    ElseIf (str = "H") Then
                        lbl_DischargeReason.InnerText = "Transfer to Other Hospital"
                    ElseIf (str = "Q") Then
                        lbl_DischargeReason.InnerText = "Discharge On Request"
                    ElseIf (str = "O") Then
                        lbl_DischargeReason.InnerText = "Others"
                    ElseIf (str = "S") Then
                        lbl_DischargeReason.InnerText = "Special Request"
                    End If

                End If

                'To display the Doctor Name if Disch Reason is Special request

                Dim dtblDischReason As DataTable = New DataTable
                Dim objInPatient As New Cylaza.Sysatro.CAS.Domain.InPatientBLL

                Dim ipno As String = Request.QueryString("IpNo").ToString()
                ' A second lookup supplies DISCH_REASON, and the doctor caption and name are
                ' filled only for a special request ("S").
                dtblDischReason = objInPatient.GetDischargeDetails(ipno.Trim())

                If dtblDischReason.Rows.Count > 0 Then
                    Dim str As String = dtblDischReason.Rows(0)("DISCH_REASON")

                    If (str = "S") Then
                        lbl_DocCaption.InnerText = " Doctor "
                        lbl_DoctorName.InnerText = dtblDischReason.Rows(0)("DOC_NAME")
                    End If
                End If

            Else
                ' No request on file: the page returns to request mode and clears every label
                ' filled in cancel mode.
                txtChangeEvent.Value = "ReqDis"
                btSave.Text = "  Send Discharge Request [Alt+S]  "
                txt_DischargeDate.Value = ""
                txt_DischargeDate.Disabled = False
                op_DischargeReason.Visible = True
                lbl_DischargeReason.InnerText = ""
                lbl_DoctorName.InnerText = ""
                lbl_DocCaption.InnerText = ""
            End If

        Catch ex As Exception
            Dim objGenFunc As New GenFunction

            objGenFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub




    ''' <summary>
    ''' With addScriptTag, the script is wrapped to run on document ready; the key uses the same
    ''' timestamp-plus-Rnd scheme.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' An empty message hides divMessage. Otherwise the text is shown and, unless bAutoHide is
    ''' False, fades out after 6000 ms.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)

        Dim sScript As String
        If sMessage = "" Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            sScript = "$('#divMessage').html('" + sMessage + "');$('#divMessage').show();"
            If bAutoHide Then
                sScript &= "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(500), sScript, True)

    End Sub

    ''' <summary>
    ''' Validation order is discharge date, then a doctor when the reason is "S", then that the
    ''' patient is not yet discharged. Only then is the request saved. Each validation failure
    ''' resets the reason to "R" and clears the doctor text before returning False.
    ''' </summary>
    Function RequestDischarge() As Boolean
        Try : Dim objInPatBLL As New Cylaza.Sysatro.CAS.Domain.InPatientBLL
            Dim objGenFun As New GenFunction
            Dim sIpNo As String = Request.QueryString("IpNo").ToString
            Dim sUserCode As String = Session("UserCode").ToString
            Dim tblInpat As New DataTable
            Dim DischReason As String
            ' hidSelectedDate, not the visible date box, is the value checked and sent.
            If hidSelectedDate.Value.Trim.Length = 0 Then
                Me.RunScript("ShowError('Warning','Enter the discharge date');")
                objGenFun.RunScript(Me, "$('#txt_DischargeDate').focus();", False)
                ' SplRequest is called after the reason reset so the client-side doctor input
                ' matches the restored reason.
                objGenFun.RunScript(Me, "SplRequest();", False)

                txtDoctorlist.Value = ""
                op_DischargeReason.Value = "R"

                Return False
            Else
                If op_DischargeReason.Value = "S" Then
                    If hdnDoctorcode.Value.Trim.Length = 0 Then
                        objGenFun.RunScript(Me, "ShowError('Warning','Invalid Doctor');", False)
                        objGenFun.RunScript(Me, "SplRequest();", False)

                        txtDoctorlist.Value = ""
                        op_DischargeReason.Value = "R"

                        Return False
                    End If

                End If
            End If

            tblInpat = objInPatBLL.GetInPatientInfo(Request.QueryString("IpNo").ToString())
            ' Any non-null IPC_STATUS counts as already discharged.
            If Not IsDBNull(tblInpat.Rows(0)("IPC_STATUS")) Then
                objGenFun.RunScript(Me, "ShowError('Warning','Patient already Discharged');", False)

                Return False
            End If
            DischReason = op_DischargeReason.Value
            ' A False result from the save is reported as a request already existing.
            If objInPatBLL.RequestDischarge(sIpNo, sUserCode, hidSelectedDate.Value, hdnDoctorcode.Value, DischReason) Then
                Me.RunScript("ShowError('Info','Data Saved Successfully');")
                Return True
            Else
                Me.ShowMessage("Discharge already requested")
                Return False
            End If


        Catch ex As Exception

            Dim objGenFunc As New GenFunction

            objGenFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        ' Reached only after an exception has been logged.
        Return False
    End Function

    ''' <summary>
    ''' Uses the same already-discharged check as RequestDischarge, then returns the result of the
    ''' cancel call. When that call returns False, no message is shown here or in the caller.
    ''' </summary>
    Function CancelDischarge() As Boolean
        Try : Dim objInPatBLL As New Cylaza.Sysatro.CAS.Domain.InPatientBLL
            Dim objGenFun As New GenFunction
            Dim sIpNo As String = Request.QueryString("IpNo").ToString
            Dim sUserCode As String = Session("UserCode").ToString
            Dim tblInpat As New DataTable

            tblInpat = objInPatBLL.GetInPatientInfo(Request.QueryString("IpNo").ToString())
            If Not IsDBNull(tblInpat.Rows(0)("IPC_STATUS")) Then
                objGenFun.RunScript(Me, "ShowError('Warning','Patient already Discharged');", False)
                Return False
            End If

            If objInPatBLL.CancelDischargeRequset(sIpNo, sUserCode) Then

                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            Dim objGenFunc As New GenFunction

            objGenFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        ' Reached only after an exception has been logged.
        Return False

    End Function

End Class
