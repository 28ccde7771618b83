' Builds the control tree of a discharge-request page and writes its HTML. The page holds a form
' with a script manager and an update panel, whose template lays out patient detail divs, a
' discharge date box, a reason list, a doctor picker, three repeaters (pending medicines, medicine
' refund requests, pending procedures) and a save button. FrameworkInitialize points the page at a
' shared string resource and then calls __BuildControlTree. The tree is built top-down: each
' __BuildControl function creates one control, sets its attributes and appends its children and
' literal markup in document order through IParserAccessor. Repeater rows get their text at
' data-binding time from handlers that read named columns of each RepeaterItem's DataItem.
' __Render__control1 writes the page around the form and embeds four request values inside
' JavaScript string literals.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Page class built on NS_DischargeRequest; the build functions assign that base's fields
    ''' (ScriptManager1, divLbl_pId, rptPendMediDetails and the rest), so code in the base reaches
    ''' these controls through them. IRequiresSessionState gives the handler read-write session
    ''' state, so requests from one session are processed one at a time.
    ''' </summary>
    Public Class ns_dischargerequest_aspx
        Inherits Global.NS_DischargeRequest
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared by every instance of the page in the application domain; set to True by the first
        ''' constructor so later instances skip reading the resource and building the dependency
        ''' list.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Pointer returned by ReadStringResource; FrameworkInitialize hands it to
        ''' SetStringResourcePointer, and every CreateResourceBasedLiteralControl and
        ''' WriteUTF8ResourceString call then reads a slice of it by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the two dependency paths, built once in the constructor and registered
        ''' on each instance in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' The base constructor runs first, so the page object exists before its path and the
            ' shared fields are set.
            MyBase.New()
            ' App-relative path the page reports for itself; the same path is the first entry of
            ' the dependency list below.
            Me.AppRelativeVirtualPath = "~/NS/DischargeRequest.aspx"
            ' Only the first construction fills the shared fields; every later page object reuses
            ' what it stored.
            If Not ns_dischargerequest_aspx.__initialized Then
                ns_dischargerequest_aspx.__stringResource = Me.ReadStringResource()
                ' A VB array bound is the last index, not the length, so New String(1) {} has
                ' exactly the two slots 0 and 1 filled below.
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/NS/DischargeRequest.aspx"
                dependencies(1) = "~/NS/DischargeRequest.aspx.vb"
                ns_dischargerequest_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set only after both shared fields have been assigned.
                ns_dischargerequest_aspx.__initialized = True
            End If
        End Sub

        ''' <summary>
        ''' False means handlers such as Page_Load are not bound to page events by their names, so
        ''' the base class must attach any handler it needs itself.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Creates the script manager and keeps it in ScriptManager1; the form builder adds it
        ''' ahead of the update panel, which needs a script manager earlier on the page.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Empty bold div kept in divLbl_pId; it gets no children here, so whatever it shows has to
        ''' be put in through that field at run time.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_pId() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divLbl_pId = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divLbl_pId"
            ' The inline bold style is its only attribute; the other patient detail divs below
            ' repeat this exact pattern with their own IDs.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input kept in hdnServerDate with no initial value; HtmlInputHidden reads its
        ''' value back from the posted form, so a value set here or in the browser returns on each
        ''' postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnServerDate() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnServerDate = ctrl
            ctrl.TemplateControl = Me
            ' type="hidden" is written into the attribute collection as well, matching the input's
            ' markup.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnServerDate"
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold div kept in divLbl_PatientName; like the other detail divs it starts empty and is
        ''' filled at run time through its field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_PatientName() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divLbl_PatientName = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divLbl_PatientName"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold div kept in divLbl_DocName, placed in the cell after the "Doctor" caption in the
        ''' update panel template.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_DocName() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divLbl_DocName = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divLbl_DocName"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold div kept in divLbl_IpNo; the template places it right after the 293-character
        ''' resource slice that starts at offset 5042.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_IpNo() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divLbl_IpNo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divLbl_IpNo"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold div kept in divLbl_AdmitDate, placed in the cell after the "Admission Date"
        ''' caption.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_AdmitDate() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divLbl_AdmitDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divLbl_AdmitDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold div kept in divLbl_NursingStation, placed in the cell after the "Nursing Station"
        ''' caption.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_NursingStation() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divLbl_NursingStation = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divLbl_NursingStation"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold div kept in divLbl_RoomType; the template places it after the 377-character slice
        ''' starting at offset 5335.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_RoomType() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divLbl_RoomType = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divLbl_RoomType"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Div_Room does not follow the divLbl_ naming of its neighbours, but it is built the same
        ''' way: an empty bold div held in the Div_Room field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_Room() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.Div_Room = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Div_Room"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold div kept in divLbl_BedNo, the last of the patient detail divs; the resource slice
        ''' at offset 5712 follows it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_BedNo() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divLbl_BedNo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divLbl_BedNo"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Caption div for the discharge date. It has no ID and is kept in no field, so its classes
        ''' and text are fixed and cannot be changed from code through a field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 8px")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            ' The caption text keeps the line breaks and indentation of the markup; browsers
            ' collapse that whitespace, so only "Discharge Date" shows.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Discharge Date" & vbCrLf & "                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Discharge date box kept in txt_DischargeDate. readonly stops typing in the browser but
        ''' the value is still posted, so the date has to be put there by script or by the server;
        ''' autocomplete off stops the browser offering earlier entries.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_DischargeDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_DischargeDate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_DischargeDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 135px")
            Return ctrl
        End Function

        ''' <summary>
        ''' Unnamed wrapper for the discharge date box; the borderless bedshift_popup_txt2 div pairs
        ''' with the bedshift_popup_txt1 caption built just before it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: none;")
            Dim dischargeDate As HtmlInputText
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ' The input is built and appended between two whitespace literals, keeping its
            ' position in the tree the same as in the markup.
            dischargeDate = Me.__BuildControltxt_DischargeDate()
            parser.AddParsedSubObject(dischargeDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Caption div for the discharge reason. Unlike the date caption it has an ID and is kept
        ''' in divlbl_Discharge, so it can be reached from code.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivlbl_Discharge() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divlbl_Discharge = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 6px")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
            ctrl.ID = "divlbl_Discharge"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Reason of Discharge" & vbCrLf & "                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Despite the lbl prefix this is a div, kept in lbl_DischargeReason, whose only child is a
        ''' whitespace literal; any content comes from run-time code.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllbl_DischargeReason() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.lbl_DischargeReason = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lbl_DischargeReason"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input kept in AccordionState. It starts at "0" in the markup and is posted with
        ''' the form, so a value changed in the browser comes back on the next postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlAccordionState() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.AccordionState = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "AccordionState"
            ctrl.Value = "0"
            Return ctrl
        End Function

        ''' <summary>
        ''' Option items for the discharge reason list. The single-letter Value is what the form
        ''' posts; the Text is only displayed.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim item As New ListItem()
            ' R is appended first, so when no option is marked selected the browser shows R and
            ' posts it by default.
            item.Value = "R"
            item.Text = "Recovered"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim item As New ListItem()
            item.Value = "E"
            item.Text = "Expired"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As ListItem
            Dim item As New ListItem()
            item.Value = "H"
            ' The displayed text ends with a space; the posted value is just H.
            item.Text = "Transfer to Other Hospital "
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As ListItem
            Dim item As New ListItem()
            item.Value = "Q"
            item.Text = "Discharge On Request"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As ListItem
            Dim item As New ListItem()
            item.Value = "S"
            item.Text = "Special Request"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As ListItem
            Dim item As New ListItem()
            item.Value = "O"
            item.Text = "Others"
            Return item
        End Function

        ''' <summary>
        ''' Discharge reason list kept in op_DischargeReason, with options in the order R, E, H, Q,
        ''' S, O.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlop_DischargeReason() As HtmlSelect
            Dim ctrl As New HtmlSelect()
            Me.op_DischargeReason = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "op_DischargeReason"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate bedshift_popup_txt2")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 55%;color:black")
            ' Each item is built and appended in turn through the parser accessor; reordering
            ' these calls reorders the options and can change which one is the browser default.
            Dim recovered As ListItem = Me.__BuildControl__control5()
            Dim expired, transfer, onRequest, specialRequest, others As ListItem
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(recovered)
            expired = Me.__BuildControl__control6()
            parser.AddParsedSubObject(expired)
            transfer = Me.__BuildControl__control7()
            parser.AddParsedSubObject(transfer)
            onRequest = Me.__BuildControl__control8()
            parser.AddParsedSubObject(onRequest)
            specialRequest = Me.__BuildControl__control9()
            parser.AddParsedSubObject(specialRequest)
            others = Me.__BuildControl__control10()
            parser.AddParsedSubObject(others)
            Return ctrl
        End Function

        ''' <summary>
        ''' Caption div for the doctor picker, kept in divlbl_Doctorlist. The inline display:none
        ''' renders it hidden and taking no space until its style is changed.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivlbl_Doctorlist() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divlbl_Doctorlist = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; padding-left: 2px;")
            ctrl.ID = "divlbl_Doctorlist"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Doctor" & vbCrLf & "                            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Div kept in lbl_DocCaption with no content of its own. The -14px top margin pulls it up
        ''' onto the preceding line, and padding-left 40% indents it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllbl_DocCaption() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.lbl_DocCaption = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lbl_DocCaption"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: -14px; padding-left: 40%; font-weight: 100; color: #333;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Div kept in lbl_DoctorName with the same -14px pull-up as lbl_DocCaption but a larger
        ''' 55% indent; it has no content until run time.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllbl_DoctorName() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.lbl_DoctorName = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lbl_DoctorName"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: -14px; padding-left: 55%;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Doctor search box kept in txtDoctorlist. The -64px left margin shifts it left of its
        ''' wrapper's edge, and autocomplete off stops browser suggestions.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDoctorlist() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtDoctorlist = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDoctorlist"
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 244px; margin-left: -64px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input kept in hdnDoctorcode, paired with the search box inside one wrapper. A
        ''' display:none ancestor does not stop a form field from being posted, so its value is sent
        ''' even while the wrapper is hidden.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDoctorcode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnDoctorcode = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnDoctorcode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Wrapper kept in divtxt_Doctorlist around the search box and hidden code. Its
        ''' display:none hides both until the style is changed.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivtxt_Doctorlist() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divtxt_Doctorlist = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divtxt_Doctorlist"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt4")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: none; display: none;")
            Dim doctorList As HtmlInputText
            Dim doctorCode As HtmlInputHidden
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            doctorList = Me.__BuildControltxtDoctorlist()
            parser.AddParsedSubObject(doctorList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            doctorCode = Me.__BuildControlhdnDoctorcode()
            parser.AddParsedSubObject(doctorCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input kept in hidSelectedDate with no initial value; it posts whatever is put
        ''' into it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSelectedDate() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidSelectedDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSelectedDate"
            Return ctrl
        End Function

        ''' <summary>
        ''' h3 heading kept in headerMedicine with fixed text; having an ID lets code reach the
        ''' heading separately from the medicine table.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlheaderMedicine() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("h3")
            Me.headerMedicine = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "headerMedicine"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bgimg")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("Pending Medicine Details"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Header template of the medicine repeater: one resource slice of 1484 characters from
        ''' offset 0. The footer writes &lt;/tbody&gt;&lt;/table&gt;, so the table the rows go into
        ''' has to be opened in this slice.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 1484, True))
        End Sub

        ''' <summary>
        ''' Start of each medicine row. DataBoundLiteralControl(2, 1) holds two static strings and
        ''' one bound string, written as static 0, bound 0, static 1: row and number cell opening,
        ''' the row number, then the close of that cell and the opening of the next.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Static part 0 opens the row with class trMedDetails and a 10% wide centred cell for
            ' the number.
            ctrl.SetStaticString(0, vbCrLf & "                                    <tr class=""trMedDetails"" id=""trChartOut"" style=""width: 100%"">" & vbCrLf & "                                        <td style=""text-align: center; width: 10%"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 4px; width: 30%; white-space: initial"">" & vbCrLf & "                                            ")
            ' The number is set only when the row is data-bound, through __DataBind__control13.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control13
            Return ctrl
        End Function

        ''' <summary>
        ''' Writes the row number into the bound slot. ItemIndex is zero-based, so the first item
        ''' shows "1" and the twelfth "12"; the text is produced with the current culture.
        ''' </summary>
        Public Sub __DataBind__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer of a control built from the item template is its RepeaterItem; the
            ' cast fails if the control is placed in a different kind of container.
            container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Label for the GenericName column. The stylesheet-theme skin is applied before CssClass
        ''' is set, so the "Doctor" class assigned here wins over a skin value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.CssClass = "Doctor"
            ctrl.ID = "lblGenericName"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control14
            Return ctrl
        End Function

        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Reads GenericName from the row by late binding on DataItem, so the row object must
            ' expose an indexer taking a column name. A DBNull value gives an empty label; any
            ' other value goes through Convert.ToString with the current culture.
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("GenericName")), container.DataItem("GenericName"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Label lblmedicine for the Medicine column; it has no CssClass, so only the skin styles
        ''' it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblmedicine"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return ctrl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("Medicine")), container.DataItem("Medicine"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Label with ID lblchartoutdate; its binding handler fills it from the QTY column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblchartoutdate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control16
            Return ctrl
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            ' QTY goes through the current culture, so a quantity of 2.5 reads "2.5" under a
            ' culture with a point decimal separator and "2,5" under one with a comma.
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("QTY")), container.DataItem("QTY"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Label lblRequestDate for the REQDATE column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblRequestDate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control17
            Return ctrl
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            ' If REQDATE holds a date it is printed in the current culture's default date-and-time
            ' format; if it holds text it is printed unchanged.
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("REQDATE")), container.DataItem("REQDATE"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template of the medicine repeater, run once per data item. It appends the number
        ''' literal, then each label with literal markup between them that closes one cell and opens
        ''' the next. Cell widths are 10% + 30% + 30% + 15% + 15% = 100%.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            Dim rowStart As DataBoundLiteralControl = Me.__BuildControl__control13()
            Dim genericName, medicine, quantity, requestDate As Label
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(rowStart)
            genericName = Me.__BuildControl__control14()
            parser.AddParsedSubObject(genericName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 4px; width: 30%; white-space: initial"">" & vbCrLf & "                                            "))
            medicine = Me.__BuildControl__control15()
            parser.AddParsedSubObject(medicine)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 4px; text-align: center; width: 15%"">" & vbCrLf & "                                            "))
            quantity = Me.__BuildControl__control16()
            parser.AddParsedSubObject(quantity)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 4px; width: 15%"">" & vbCrLf & "                                            "))
            requestDate = Me.__BuildControl__control17()
            parser.AddParsedSubObject(requestDate)
            ' The last literal closes the fourth label's cell and the row; the table itself is
            ' left open for the footer.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Footer template: closes the body and table opened in the header slice.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </tbody></table>" & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Medicine repeater kept in rptPendMediDetails. The repeater instantiates the header and
        ''' footer builders once and the item builder once per data item whenever it is data-bound;
        ''' with an empty data source only the header and footer are written.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlrptPendMediDetails() As Repeater
            Dim ctrl As New Repeater()
            Me.rptPendMediDetails = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control18))
            ctrl.ID = "rptPendMediDetails"
            Return ctrl
        End Function

        ''' <summary>
        ''' Full-width container kept in divPendMediDetails around the medicine repeater; border-box
        ''' sizing keeps any padding inside the 100% width.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivPendMediDetails() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divPendMediDetails = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divPendMediDetails"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; box-sizing: border-box;")
            Dim repeater As Repeater
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            "))
            repeater = Me.__BuildControlrptPendMediDetails()
            parser.AddParsedSubObject(repeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' h3 heading kept in hRefundReq with fixed text, placed before the refund request table.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhRefundReq() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("h3")
            Me.hRefundReq = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hRefundReq"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bgimg")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("Pending Medicine Refund Req."))
            Return ctrl
        End Function

        ''' <summary>
        ''' Header template of the refund repeater: the 1852-character slice at offset 1484, which
        ''' starts exactly where the medicine header slice ends (0 + 1484).
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1484, 1852, True))
        End Sub

        ''' <summary>
        ''' Start of each refund row, built the same way as the medicine row start but with a 5%
        ''' number cell and a 15% cell opened for the date.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    <tr class=""trMedDetails"" id=""trChartOut"" style=""width: 100%"">" & vbCrLf & "                                        <td style=""text-align: center; width: 5%"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        " & vbCrLf & "                                        <td style=""padding-left: 4px; width: 15%;"">" & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control21
            Return ctrl
        End Function

        ''' <summary>
        ''' Row number as before: ItemIndex 0 shows "1".
        ''' </summary>
        Public Sub __DataBind__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Label lbldate filled from the RefReqDate column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lbldate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            ' A DBNull RefReqDate gives empty text; a date value prints in the current culture's
            ' format.
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("RefReqDate")), container.DataItem("RefReqDate"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Label lblItemName filled from ITC_desc; its 40% cell wraps long text and breaks long
        ''' words.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblItemName"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return ctrl
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("ITC_desc")), container.DataItem("ITC_desc"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Label lblMRP filled from ITN_MRP, in a right-aligned 10% cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblMRP"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return ctrl
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            ' No format string is used, so a decimal keeps its stored scale: 12.50 prints as
            ' "12.50" under a point-decimal culture, not rounded to "12.5".
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("ITN_MRP")), container.DataItem("ITN_MRP"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Label lblBatchno filled from ITC_BATCHNO in a 20% cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblBatchno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
            Return ctrl
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("ITC_BATCHNO")), container.DataItem("ITC_BATCHNO"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Label lblQty filled from MRN_QTY in a right-aligned 10% cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblQty"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return ctrl
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("MRN_QTY")), container.DataItem("MRN_QTY"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Label lblLoose filled from MRN_LOOSE in the last right-aligned 10% cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblLoose"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return ctrl
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("MRN_LOOSE")), container.DataItem("MRN_LOOSE"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template of the refund repeater: a seven-cell row of number, request date, item,
        ''' MRP, batch number, quantity and loose quantity, appended in that order with literal
        ''' markup between the labels.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As Control)
            Dim rowStart As DataBoundLiteralControl = Me.__BuildControl__control21()
            Dim refundDate, itemName, mrp, batchNo, quantity, loose As Label
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(rowStart)
            refundDate = Me.__BuildControl__control22()
            parser.AddParsedSubObject(refundDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 4px; width: 40%; white-space: normal;word-break:break-word;"">" & vbCrLf & "                                            "))
            itemName = Me.__BuildControl__control23()
            parser.AddParsedSubObject(itemName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 4px; width: 10%; text-align: right"">" & vbCrLf & "                                            "))
            mrp = Me.__BuildControl__control24()
            parser.AddParsedSubObject(mrp)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 4px; width: 20%"">" & vbCrLf & "                                            "))
            batchNo = Me.__BuildControl__control25()
            parser.AddParsedSubObject(batchNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                         <td style=""padding-left: 4px; width: 10%; text-align: right"">" & vbCrLf & "                                            "))
            quantity = Me.__BuildControl__control26()
            parser.AddParsedSubObject(quantity)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                         <td style=""padding-left: 4px; width: 10%; text-align: right"">" & vbCrLf & "                                            "))
            loose = Me.__BuildControl__control27()
            parser.AddParsedSubObject(loose)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Footer template of the refund repeater; it closes the table opened in its header slice.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </tbody></table>" & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Refund repeater kept in rptRefundReq; same header, item and footer wiring as the
        ''' medicine repeater, with its own builders.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlrptRefundReq() As Repeater
            Dim ctrl As New Repeater()
            Me.rptRefundReq = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control19))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control20))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control28))
            ctrl.ID = "rptRefundReq"
            Return ctrl
        End Function

        ''' <summary>
        ''' Full-width container kept in divRefundReq around the refund repeater.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivRefundReq() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divRefundReq = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divRefundReq"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; box-sizing: border-box;")
            Dim repeater As Repeater
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            "))
            repeater = Me.__BuildControlrptRefundReq()
            parser.AddParsedSubObject(repeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' h3 heading kept in headerProcedure; its text ends with a space.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlheaderProcedure() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("h3")
            Me.headerProcedure = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "headerProcedure"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bgimg")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("Pending Procedure Details "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Header template of the procedure repeater: the 1241-character slice at offset 3336,
        ''' which is 1484 + 1852, the end of the refund header slice.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3336, 1241, True))
        End Sub

        ''' <summary>
        ''' Start of each procedure row: a row with class trProcedDetails, a 10% number cell, then a
        ''' 50% cell opened for the procedure name.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    <tr class=""trProcedDetails"" id=""trChartOut"">" & vbCrLf & "                                        <td style=""text-align: center; width: 10%"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 4px; width: 50%; white-space: initial"">" & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control31
            Return ctrl
        End Function

        ''' <summary>
        ''' Row number as before: ItemIndex 0 shows "1".
        ''' </summary>
        Public Sub __DataBind__control31(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Label with ID lblDoctorName and class "Doctor"; its binding handler fills it from the
        ''' PROCEDURE column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.CssClass = "Doctor"
            ctrl.ID = "lblDoctorName"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
            Return ctrl
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("PROCEDURE")), container.DataItem("PROCEDURE"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Label with ID lbloutlet; its binding handler fills it from the QTY column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lbloutlet"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control33
            Return ctrl
        End Function

        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("QTY")), container.DataItem("QTY"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' This label shares the ID lblchartoutdate with the medicine quantity label; they sit in
        ''' different repeaters and each RepeaterItem is its own naming container, so the IDs do not
        ''' collide. This one shows REQDATE.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblchartoutdate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control34
            Return ctrl
        End Function

        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(If(Not IsDBNull(container.DataItem("REQDATE")), container.DataItem("REQDATE"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template of the procedure repeater: number, procedure, quantity and request date
        ''' cells, widths 10% + 50% + 20% + 20% = 100%.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As Control)
            Dim rowStart As DataBoundLiteralControl = Me.__BuildControl__control31()
            Dim procedureName, quantity, requestDate As Label
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(rowStart)
            procedureName = Me.__BuildControl__control32()
            parser.AddParsedSubObject(procedureName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 4px; text-align: center; width: 20%"">" & vbCrLf & "                                            "))
            quantity = Me.__BuildControl__control33()
            parser.AddParsedSubObject(quantity)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 4px; width: 20%"">" & vbCrLf & "                                            "))
            requestDate = Me.__BuildControl__control34()
            parser.AddParsedSubObject(requestDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & vbCrLf & "                                    </tr>" & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Footer template of the procedure repeater; it closes its table.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </tbody></table>" & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Procedure repeater kept in rptPendProcDetails, wired like the other two.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlrptPendProcDetails() As Repeater
            Dim ctrl As New Repeater()
            Me.rptPendProcDetails = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control29))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control30))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control35))
            ctrl.ID = "rptPendProcDetails"
            Return ctrl
        End Function

        ''' <summary>
        ''' Full-width container kept in divPendProcDetails around the procedure repeater.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivPendProcDetails() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divPendProcDetails = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divPendProcDetails"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; box-sizing: border-box")
            Dim repeater As Repeater
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            repeater = Me.__BuildControlrptPendProcDetails()
            parser.AddParsedSubObject(repeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input kept in txtChangeEvent, with both name and ID set. It starts as "ReqDis"
        ''' and is posted with every postback of the form unless script changes it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtChangeEvent() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.txtChangeEvent = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "txtChangeEvent"
            ctrl.ID = "txtChangeEvent"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Value = "ReqDis"
            Return ctrl
        End Function

        ''' <summary>
        ''' Save button kept in btSave. UseSubmitBehavior False renders it as a plain button that
        ''' posts back through the page's client postback script; inside the update panel that
        ''' postback is handled as a partial one.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim ctrl As New Button()
            Me.btSave = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ' The name attribute is set through the attribute accessor, apart from the control's
            ' own ID.
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "SaveButton")
            ctrl.CssClass = "NewButton"
            ctrl.ID = "btSave"
            ctrl.Text = "Send Discharge Request [Alt+S]"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "height: 30px; width: 210px;")
            ctrl.UseSubmitBehavior = False
            Return ctrl
        End Function

        ''' <summary>
        ''' Content template of the update panel. Controls and literals are appended in document
        ''' order, and resource slices sit at offsets 4577, 5042, 5335, 5712, 6079 and 6457, each
        ''' starting where the one before ends: 4577 + 465 = 5042, 5042 + 293 = 5335. Changing a
        ''' slice's length means shifting every later offset.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4577, 465, True))
            Dim patientId As HtmlGenericControl = Me.__BuildControldivLbl_pId()
            parser.AddParsedSubObject(patientId)
            ' hdnServerDate is placed in the "Patient Name" caption cell; as a hidden input it
            ' adds nothing to the layout there.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>Patient Name" & vbCrLf & "                                           "))
            Dim serverDate As HtmlInputHidden = Me.__BuildControlhdnServerDate()
            parser.AddParsedSubObject(serverDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim patientName As HtmlGenericControl = Me.__BuildControldivLbl_PatientName()
            parser.AddParsedSubObject(patientName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "                                    <td>Doctor" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim doctorName As HtmlGenericControl = Me.__BuildControldivLbl_DocName()
            parser.AddParsedSubObject(doctorName)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5042, 293, True))
            Dim ipNo As HtmlGenericControl = Me.__BuildControldivLbl_IpNo()
            parser.AddParsedSubObject(ipNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>Admission Date" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim admitDate As HtmlGenericControl = Me.__BuildControldivLbl_AdmitDate()
            parser.AddParsedSubObject(admitDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & vbCrLf & "                                    <td>Nursing Station" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim nursingStation As HtmlGenericControl = Me.__BuildControldivLbl_NursingStation()
            parser.AddParsedSubObject(nursingStation)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5335, 377, True))
            Dim roomType As HtmlGenericControl = Me.__BuildControldivLbl_RoomType()
            parser.AddParsedSubObject(roomType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & vbCrLf & "                                    <td>Room" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim room As HtmlGenericControl = Me.__BuildControlDiv_Room()
            parser.AddParsedSubObject(room)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>Bed" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim bedNo As HtmlGenericControl = Me.__BuildControldivLbl_BedNo()
            parser.AddParsedSubObject(bedNo)
            ' The 367-character slice at offset 5712 closes the patient detail table and leads
            ' into the discharge date caption.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5712, 367, True))
            Dim dischargeDateCaption As HtmlGenericControl = Me.__BuildControl__control3()
            parser.AddParsedSubObject(dischargeDateCaption)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim dischargeDateBox As HtmlGenericControl = Me.__BuildControl__control4()
            parser.AddParsedSubObject(dischargeDateBox)
            ' Closes the left column and opens the right column, bedshift_popup_rht at 50% width,
            ' which holds the reason list and doctor picker.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div class=""bedshift_popup_rht"" style=""width: 50%"">" & vbCrLf & "                        "))
            Dim dischargeCaption As HtmlGenericControl = Me.__BuildControldivlbl_Discharge()
            parser.AddParsedSubObject(dischargeCaption)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""bedshift_popup_txt2"" style=""color:black;border:none"">" & vbCrLf & vbCrLf & vbCrLf & "                            "))
            Dim dischargeReason As HtmlGenericControl = Me.__BuildControllbl_DischargeReason()
            parser.AddParsedSubObject(dischargeReason)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & vbCrLf & "                            "))
            Dim accordion As HtmlInputHidden = Me.__BuildControlAccordionState()
            parser.AddParsedSubObject(accordion)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim reasonSelect As HtmlSelect = Me.__BuildControlop_DischargeReason()
            parser.AddParsedSubObject(reasonSelect)
            ' An empty padded div separates the reason list from the hidden doctor caption.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div style=""padding-left: 5px;""></div>" & vbCrLf & "                            "))
            Dim doctorListCaption As HtmlGenericControl = Me.__BuildControldivlbl_Doctorlist()
            parser.AddParsedSubObject(doctorListCaption)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            "))
            Dim docCaption As HtmlGenericControl = Me.__BuildControllbl_DocCaption()
            parser.AddParsedSubObject(docCaption)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim selectedDoctor As HtmlGenericControl = Me.__BuildControllbl_DoctorName()
            parser.AddParsedSubObject(selectedDoctor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            "))
            Dim doctorListBox As HtmlGenericControl = Me.__BuildControldivtxt_Doctorlist()
            parser.AddParsedSubObject(doctorListBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        "))
            Dim selectedDate As HtmlInputHidden = Me.__BuildControlhidSelectedDate()
            parser.AddParsedSubObject(selectedDate)
            ' The 378-character slice at offset 6079 follows hidSelectedDate and precedes the
            ' medicine heading.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6079, 378, True))
            Dim medicineHeader As HtmlGenericControl = Me.__BuildControlheaderMedicine()
            parser.AddParsedSubObject(medicineHeader)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim medicineDetails As HtmlGenericControl = Me.__BuildControldivPendMediDetails()
            parser.AddParsedSubObject(medicineDetails)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim refundHeader As HtmlGenericControl = Me.__BuildControlhRefundReq()
            parser.AddParsedSubObject(refundHeader)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim refundDetails As HtmlGenericControl = Me.__BuildControldivRefundReq()
            parser.AddParsedSubObject(refundDetails)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim procedureHeader As HtmlGenericControl = Me.__BuildControlheaderProcedure()
            parser.AddParsedSubObject(procedureHeader)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim procedureDetails As HtmlGenericControl = Me.__BuildControldivPendProcDetails()
            parser.AddParsedSubObject(procedureDetails)
            ' Closes the details column and opens a toolbar fixed to the bottom of the window,
            ' holding the change-event field and save button.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""ToolDiv"" style=""position: fixed; text-align: right; background-color: rgb(240,240,240); bottom: -4px; left: 0px; width: 100%; padding: 10px;box-sizing: border-box;"">" & vbCrLf & "                        "))
            Dim changeEvent As HtmlInputHidden = Me.__BuildControltxtChangeEvent()
            parser.AddParsedSubObject(changeEvent)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim saveButton As Button = Me.__BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            ' Final slice of the template: 6457 + 266 = 6723, which is exactly where the form's
            ' own slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6457, 266, True))
        End Sub

        ''' <summary>
        ''' Update panel kept in UpdatePanel1; its content is built from __BuildControl__control2,
        ''' so everything inside refreshes together on a partial postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            Me.UpdatePanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "UpdatePanel1"
            ' The height style is applied only when the panel accepts arbitrary attributes;
            ' otherwise the assignment is skipped.
            If TypeOf ctrl Is IAttributeAccessor Then CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 100%")
            Return ctrl
        End Function

        ''' <summary>
        ''' Server form kept in DischargeRequest. The script manager is appended before the update
        ''' panel, which requires a script manager earlier on the page.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDischargeRequest() As HtmlForm
            Dim ctrl As New HtmlForm()
            Me.DischargeRequest = ctrl
            ctrl.ID = "DischargeRequest"
            Dim scriptManager As ScriptManager
            Dim updatePanel As UpdatePanel
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            scriptManager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            ' The 574-character slice at offset 6723 sits between the script manager and the
            ' update panel; 6723 + 574 = 7297, where the render method's first slice starts.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6723, 574, True))
            updatePanel = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(updatePanel)
            ' Closes a div opened in the resource slice above and ends the form's content.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <!--SummaryDiv""-->" & vbCrLf & "    "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the whole page tree: the form becomes the page's only parsed child, and rendering
        ''' is handed to __Render__control1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As ns_dischargerequest_aspx)
            ' InitializeCulture runs before any control is created, so any culture it sets is in
            ' place for everything that follows.
            Me.InitializeCulture()
            Dim form As HtmlForm = Me.__BuildControlDischargeRequest()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(form)
            ' With a render delegate set, the page's children are written by __Render__control1
            ' instead of being rendered one after another.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the full page: resource markup, four request values inside JavaScript literals,
        ''' more resource markup, the form, and the closing tags. Slices 7297 + 4194 = 11491 and
        ''' 11491 + 8918 continue the resource with no gap.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 7297, 4194, True)
            ' Request looks the key up in the query string, form, cookies and server variables in
            ' turn. JavaScriptStringEncode escapes quotes, backslashes and control characters so
            ' the value stays inside the quoted literal; a missing key gives empty text.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
            ' Each literal closes the current JavaScript string, appends the next parameter name
            ' and opens a new string, so Pt_No, IpNo, DoCode and AdmitDate join into one
            ' concatenated query string in that order.
            __w.Write("' + '&IpNo=' + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("IpNo")))
            __w.Write("' + '&DoCode=' + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            __w.Write("' + '&AdmitDate=' + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("AdmitDate")))
            ' The 8918-character slice at offset 11491 follows the AdmitDate value and precedes
            ' the form.
            Me.WriteUTF8ResourceString(__w, 11491, 8918, True)
            ' Controls(0) is the form, the only child added in __BuildControlTree; only that first
            ' child is written here.
            parameterContainer.Controls(0).RenderControl(__w)
            ' The closing body and html tags are written directly, so their opening tags must come
            ' from the earlier resource slices.
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' Sets up the page before the request lifecycle continues: resource pointer, control tree,
        ''' dependencies, then request validation.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base setup runs first so the page is ready to accept parsed children.
            MyBase.FrameworkInitialize()
            ' Must come before __BuildControlTree, because the resource-based literals created
            ' while building read their text through this pointer.
            Me.SetStringResourcePointer(ns_dischargerequest_aspx.__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Registers the page's two files, built once in the constructor, as dependencies of
            ' this instance so a change to either is detected.
            Me.AddWrappedFileDependencies(ns_dischargerequest_aspx.__fileDependencies)
            ' ValidateInput turns on request validation. Form, query-string and cookie values read
            ' afterwards are checked, including Pt_No, IpNo, DoCode and AdmitDate during rendering.
            ' A value that looks like markup raises HttpRequestValidationException.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Fixed number returned as the page type's hash code; the view state machinery uses it to
        ''' tie view state to this page type.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1127681745
        End Function

        ''' <summary>
        ''' Handles a request by passing it straight to the base page's processing, which runs the
        ''' lifecycle that calls FrameworkInitialize.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
