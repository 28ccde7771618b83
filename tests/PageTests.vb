''' <summary>
''' The page as a nurse uses it, over HTTP against the site that start.sh started: signed in
''' through the stand-in, posting back as the page's form does.
''' </summary>
Public Class PageTests

    ''' <summary>One nurse's browser on the page for one in-patient.</summary>
    Private Class PageVisit
        ''' <summary>
        ''' The cookie container keeps the session cookie from sign-in, so later posts run as the
        ''' same user. Each PageVisit has its own client, so two visits behave as two browsers.
        ''' </summary>
        Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri("http://127.0.0.1:8080")}
        Private ReadOnly url As String
        Public Html As String

        Sub New(ByVal ipNo As String, Optional ByVal query As String = "")
            url = "/NS/DischargeRequest.aspx?Pt_No=PT-" & ipNo & "&IpNo=" & ipNo & "&DoCode=D001" & query
            ' The sign-in handler stores N001 in the session and redirects to url. HttpClient
            ' follows redirects by default, so Html is the page's first render.
            Html = client.GetStringAsync("/SignIn.axd?UserCode=N001&ReturnUrl=" & Uri.EscapeDataString(url)).Result
        End Sub

        ''' <summary>Clicks btSave with the form's inputs as rendered, changed by fields.</summary>
        Function Save(ByVal ParamArray fields() As String) As String
            Dim form As New Dictionary(Of String, String)
            ' This rebuilds the post from the rendered inputs, keeping only double-quoted name and
            ' value attributes. Buttons and disabled inputs are skipped, as a browser would not
            ' send them.
            For Each input As Match In Regex.Matches(Html, "<input [^>]*>")
                Dim name As Match = Regex.Match(input.Value, "\bname=""([^""]*)""")
                If Not input.Value.Contains("type=""button""") AndAlso Not input.Value.Contains("disabled=") Then
                    form(name.Groups(1).Value) = WebUtility.HtmlDecode(Regex.Match(input.Value, "\bvalue=""([^""]*)""").Groups(1).Value)
                End If
            Next
            ' The reason select is not an input tag, so the loop misses it; it is set to R
            ' whenever it is rendered, and fields can still override it.
            If Html.Contains("id=""op_DischargeReason""") Then form("op_DischargeReason") = "R"
            ' Fields are name/value pairs, so an odd count throws at fields(i + 1).
            For i As Integer = 0 To fields.Length - 1 Step 2
                form(fields(i)) = fields(i + 1)
            Next
            ' Setting __EVENTTARGET makes the postback look as if btSave raised it.
            form("__EVENTTARGET") = "btSave"
            ' Keeping the response means the next Save posts the form the page just rendered, not
            ' the stale one.
            Html = client.PostAsync(url, New FormUrlEncodedContent(form)).Result.Content.ReadAsStringAsync().Result
            Return Html
        End Function

        Function Request(ByVal ParamArray fields() As String) As String
            ' The hidden date is sent as yyyy/MM/dd and the visible box as dd/MM/yyyy, both set to
            ' tomorrow. The caller's fields come later, so they can override either.
            Return Save({"hidSelectedDate", Today.AddDays(1).ToString("yyyy/MM/dd"), "txt_DischargeDate", Today.AddDays(1).ToString("dd/MM/yyyy")}.Concat(fields).ToArray())
        End Function
    End Class

    Private Const Saved As String = "ShowError('Info','Data Saved Successfully')"
    ''' <summary>
    ''' The spaces inside the button caption are part of the match, and this text marks request
    ''' mode.
    ''' </summary>
    Private Const RequestButton As String = "value=""  Send Discharge Request [Alt+S]  """

    Private Shared Function Field(ByVal html As String, ByVal id As String) As String
        ' This returns the text directly inside the element with that id, up to the next tag. A
        ' missing id or a nested tag gives "".
        Return Regex.Match(html, "id=""" & id & """[^>]*>([^<]*)<").Groups(1).Value
    End Function

    <Fact>
    Public Sub OpensInRequestModeWithThePatientsDetails()
        Dim ipNo As String = NewInPatient()
        Dim html As String = New PageVisit(ipNo, "&AdmitDate=13/12/2026").Html
        ' The page echoes its query values, AdmitDate included, into script.
        Assert.Contains("'&DoCode=' + 'D001' + '&AdmitDate=' + '13/12/2026';", html)
        ' Div_Room is empty because the room column is NULL. The admit time is shown on a 12-hour
        ' clock.
        Assert.Equal({"PT-" & ipNo, ipNo, "Dr. Test Doctor " & ipNo, "13/12/2026 09:30:00 AM", "NS-Test", "Test Ward", "", "B-1"},
                     {"divLbl_pId", "divLbl_IpNo", "divLbl_DocName", "divLbl_AdmitDate", "divLbl_NursingStation", "divLbl_RoomType", "Div_Room", "divLbl_BedNo"}.Select(Function(id) Field(html, id)))
        ' The zero month part is left out of the age label.
        Assert.Contains(">Test Patient,    <span>F/3Y 12D</span></div>", html)
        Assert.Contains(RequestButton, html)
        Assert.Matches("id=""txt_DischargeDate""[^>]* value=""""", html)
        Assert.Contains("<option value=""S"">Special Request</option>", html)
    End Sub

    <Fact>
    Public Sub ShowsThePendingListsAndRebindsThemOnEveryRequest()
        Dim ipNo As String = NewInPatient()
        Run("INSERT INTO medicine_requests (ip_no, generic_name, medicine, qty, req_date, issued) VALUES " &
            "(@p0, 'Paracetamol', 'Paracetamol Syrup', 2, now(), false), (@p0, 'Ondansetron', 'Ondansetron Syrup', 1, now(), true)", ipNo)
        Run("INSERT INTO procedure_orders (ip_no, procedure_name, qty, req_date, done) VALUES (@p0, 'Nebulization', 3, now(), false), (@p0, 'Dressing', 1, now(), true)", ipNo)
        Run("INSERT INTO refund_requests (ip_no, req_date, item_desc, mrp, batch_no, qty, returned_qty) VALUES " &
            "(@p0, '2026-12-01 08:00', 'Older Refund', 10, 'B1', 1, 0), (@p0, '2026-12-02 08:00', 'Newer Refund', 10, 'B2', 1, 0), (@p0, '2026-12-03 08:00', 'Taken Back', 10, 'B3', 1, 1)", ipNo)
        Dim visit As New PageVisit(ipNo)
        Assert.Contains(">Paracetamol Syrup</span>", visit.Html)
        Assert.DoesNotContain("Ondansetron", visit.Html)
        Assert.Contains(">Nebulization</span>", visit.Html)
        Assert.DoesNotContain("Dressing", visit.Html)
        Assert.DoesNotContain("Taken Back", visit.Html)
        ' The page drops the refund whose returned quantity equals its quantity and lists the rest
        ' newest first.
        Assert.True(visit.Html.IndexOf(">Newer Refund<") < visit.Html.IndexOf(">Older Refund<"))

        Run("INSERT INTO medicine_requests (ip_no, generic_name, medicine, qty, req_date) VALUES (@p0, 'Cefixime', 'Cefixime Syrup', 1, now())", ipNo)
        ' The row inserted after the first render shows up on this postback, so the lists are read
        ' again from the database each time.
        Assert.Contains(">Cefixime Syrup</span>", visit.Save())
    End Sub

    <Fact>
    Public Sub SendsASpecialRequestAndSwitchesToCancelMode()
        Dim ipNo As String = NewInPatient()
        ' A special request needs both the typed name and the hidden doctor code.
        Dim html As String = New PageVisit(ipNo).Request("op_DischargeReason", "S", "txtDoctorlist", "Test Doctor " & ipNo, "hdnDoctorcode", ipNo)
        Assert.Contains(Saved, html)
        Assert.Contains("value=""Cancel Discharge Request""", html)
        ' Because the date box is now disabled, Save will not post it.
        Assert.Matches("id=""txt_DischargeDate""[^>]* value=""" & Today.AddDays(1).ToString("dd/MM/yyyy") & """[^>]* disabled=", html)
        Assert.DoesNotContain("id=""op_DischargeReason""", html)
        Assert.Equal({"Special Request", " Doctor ", "Test Doctor " & ipNo}, {"lbl_DischargeReason", "lbl_DocCaption", "lbl_DoctorName"}.Select(Function(id) Field(html, id)))
    End Sub

    <Fact>
    Public Sub CancelsAPendingRequest()
        Dim ipNo As String = NewInPatient()
        Dim visit As New PageVisit(ipNo)
        visit.Request("op_DischargeReason", "E")
        ' In cancel mode the same btSave click cancels the pending request.
        Dim html As String = visit.Save()
        Assert.Contains(Saved, html)
        Assert.Contains(RequestButton, html)
        ' The reason select comes back with R selected.
        Assert.Contains("<option selected=""selected"" value=""R"">Recovered</option>", html)
        Assert.Equal("", Field(html, "lbl_DischargeReason").Trim())
        Assert.Equal("N", New InPatientBLL().GetInPatientInfo(ipNo).Rows(0)("IPC_DICREQSTATUS"))
    End Sub

    <Fact>
    Public Sub ChecklistStopsTheSaveUntilEveryMandatoryPageIsFilled()
        Dim ipNo As String = NewInPatient()
        Dim formCode As String = NewCode()
        Run("INSERT INTO form_pages VALUES (@p0, 'A', true), (@p0, 'B', true), (@p0, 'C', false)", formCode)
        Run("INSERT INTO form_entries VALUES (@p0, 'A', @p1, 'IP')", formCode, ipNo)
        ' ChkDynForm=Y with a FormCode makes the page check that form's mandatory pages before it
        ' saves.
        Dim visit As New PageVisit(ipNo, "&ChkDynForm=Y&FormCode=" & formCode)
        Dim html As String = visit.Request()
        ' Page B is mandatory and still unfilled for this IP.
        Assert.Contains("ShowError('Warning','Prepare discharge checklist and try again')", html)
        Assert.Contains(RequestButton, html)

        Run("INSERT INTO form_entries VALUES (@p0, 'B', @p1, 'IP')", formCode, ipNo)
        Assert.Contains(Saved, visit.Request())
    End Sub

    <Fact>
    Public Sub LogsAnUnknownIpNoAndShowsThePagePartlyFilled()
        ' NewCode alone makes an IP that has no admission row.
        Dim ipNo As String = NewCode()
        Dim html As String = New PageVisit(ipNo).Html
        Assert.Equal({"PT-" & ipNo, ipNo, ""}, {"divLbl_pId", "divLbl_IpNo", "divLbl_DocName"}.Select(Function(id) Field(html, id)))
        ' The path climbs from the test output folder to the site's App_Data, so it depends on the
        ' build layout.
        Dim log As String = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/App_Data/error.log"))
        ' The log line carries the request URL and the IndexOutOfRangeException raised when the
        ' page reads a row from an empty table.
        Assert.Matches("Method : LoadPageContent , Exception: .*IpNo=" & ipNo & "&.*IndexOutOfRangeException", log)
    End Sub

    <Fact>
    Public Sub RefusesWhatTheRulesForbid()
        Dim ipNo As String = NewInPatient()
        Dim visit As New PageVisit(ipNo)
        ' A Save without Request posts an empty date.
        Assert.Contains("ShowError('Warning','Enter the discharge date')", visit.Save())
        ' A typed name without a hidden doctor code is refused.
        Assert.Contains("ShowError('Warning','Invalid Doctor')", visit.Request("op_DischargeReason", "S", "txtDoctorlist", "Typed Name"))
        Assert.Contains(RequestButton, visit.Html)

        ' Another nurse saves a request while this page still shows request mode.
        Dim other As New PageVisit(ipNo)
        Assert.Contains(Saved, New PageVisit(ipNo).Request())
        ' This visit was rendered before the other save, so it still posts as a request and is
        ' refused.
        Assert.Contains("$('#divMessage').html('Discharge already requested')", other.Request())

        ' Once discharged, neither a cancel nor a request is taken.
        Run("UPDATE admissions SET ipc_status = 'D' WHERE ip_no = @p0", ipNo)
        ' Posting txtChangeEvent as CanReq asks for a cancel, but the discharged status refuses
        ' it.
        Assert.Contains("ShowError('Warning','Patient already Discharged')", visit.Save("txtChangeEvent", "CanReq"))
        Dim discharged As String = NewInPatient()
        Run("UPDATE admissions SET ipc_status = 'D' WHERE ip_no = @p0", discharged)
        Assert.Contains("ShowError('Warning','Patient already Discharged')", New PageVisit(discharged).Request())
        ' The refused request leaves no row behind.
        Assert.Equal(0, New InPatientBLL().DischargeDetail(discharged).Rows.Count)
    End Sub

End Class
