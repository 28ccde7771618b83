''' <summary>
''' Exercises the domain classes directly against the WardDb PostgreSQL database, with each test
''' making its own in-patient through NewInPatient so that fresh codes keep tests apart without any
''' cleanup. Assertions read columns by the aliases the SQL gives, so renaming an alias breaks these
''' checks as well as the pages that bind to them. The discharge tests follow the ipc_dicreqstatus
''' flag on the admission. RequestDischarge moves it from N to Y and inserts a request, and
''' CancelDischargeRequset moves it back and stamps the request. Each refuses when the flag is
''' already in its target state.
''' </summary>
Public Class DataLayerTests

    ''' <summary>
    ''' The class has no fields, and every call opens its own connection through DataAccess, so all
    ''' state lives in the database.
    ''' </summary>
    Private ReadOnly inPatients As New InPatientBLL

    <Fact>
    Public Sub InfoRowHasTheAgeOnTheAdmissionDay()
        Dim ipNo As String = NewInPatient()
        Dim row As DataRow = inPatients.GetInPatientInfo(ipNo).Rows(0)
        Assert.Equal(New Date(2026, 12, 13, 9, 30, 0), row("AdmitDate"))
        ' The age is PostgreSQL age() from the birth date to the admission day, with the time cut
        ' off by ::date; three years and twelve days gives a month part of 0.
        Assert.Equal({"F", 3, 0, 12}, {row("Gender"), row("YearAge"), row("MonthAge"), row("DayAge")})
        ' DoctorName carries the code because NewInPatient names the doctor 'Test Doctor ' plus
        ' the code, and IPC_DICREQSTATUS is N although the insert never sets it.
        Assert.Equal({"Test Patient", "Test Doctor " & ipNo, "NS-Test", "Test Ward", "B-1", "N"},
                     {row("PatientName"), row("DoctorName"), row("NursingStation"), row("RoomType"), row("BedNo"), row("IPC_DICREQSTATUS")})
        ' Room and ipc_status are left unset by NewInPatient, so they come back as DBNull, not as
        ' empty text.
        Assert.True(IsDBNull(row("RMC_DESC")) AndAlso IsDBNull(row("IPC_STATUS")))
        ' An unknown IP fills nothing, so the result is an empty table rather than an error.
        Assert.Equal(0, inPatients.GetInPatientInfo("no such IP").Rows.Count)
    End Sub

    <Fact>
    Public Sub RequestIsSavedThenRefusedWhilePending()
        Dim ipNo As String = NewInPatient()
        Assert.True(inPatients.RequestDischarge(ipNo, "N001", "2027/01/05", "", "R"))
        Assert.Equal("Y", inPatients.GetInPatientInfo(ipNo).Rows(0)("IPC_DICREQSTATUS"))
        Dim detail As DataRow = inPatients.DischargeDetail(ipNo).Rows(0)
        Assert.Equal({"05/01/2027", "R"}, {detail("DischargeDate"), detail("DischReason")})
        ' The empty doctor code became NULL through NULLIF, and the LEFT JOIN still returns the
        ' row with a DBNull name.
        Assert.True(IsDBNull(inPatients.GetDischargeDetails(ipNo).Rows(0)("DOC_NAME")))

        ' The CTE's UPDATE matches only while the flag is N, so here it returns no row and the
        ' INSERT selects nothing. Execute gives 0, and = 1 turns that into False.
        Assert.False(inPatients.RequestDischarge(ipNo, "N002", "2027/01/06", ipNo, "S"))
        Assert.Equal(1, inPatients.DischargeDetail(ipNo).Rows.Count)
        Assert.Equal("R", inPatients.GetDischargeDetails(ipNo).Rows(0)("DISCH_REASON"))
    End Sub

    <Fact>
    Public Sub SpecialRequestKeepsTheChosenDoctor()
        Dim ipNo As String = NewInPatient()
        ' The IP no doubles as a doctor code because NewInPatient gives the doctor the same code.
        Assert.True(inPatients.RequestDischarge(ipNo, "N001", "2027/01/05", ipNo, "S"))
        Dim detail As DataRow = inPatients.GetDischargeDetails(ipNo).Rows(0)
        Assert.Equal({"S", "Test Doctor " & ipNo}, {detail("DISCH_REASON"), detail("DOC_NAME")})
    End Sub

    <Fact>
    Public Sub CancelIsSavedThenRefusedWithNonePending()
        Dim ipNo As String = NewInPatient()
        ' With nothing pending the admissions UPDATE needs flag Y, so the outer UPDATE changes 0
        ' rows and > 0 gives False.
        Assert.False(inPatients.CancelDischargeRequset(ipNo, "N001"))
        inPatients.RequestDischarge(ipNo, "N001", "2027/01/05", "", "R")
        Assert.True(inPatients.CancelDischargeRequset(ipNo, "N002"))
        Assert.Equal("N", inPatients.GetInPatientInfo(ipNo).Rows(0)("IPC_DICREQSTATUS"))
        ' The cancelled row stays in the table, but DischargeDetail keeps only rows with
        ' cancelled_at IS NULL.
        Assert.Equal(0, inPatients.DischargeDetail(ipNo).Rows.Count)
        Assert.False(inPatients.CancelDischargeRequset(ipNo, "N002"))
        ' A new request can follow a cancelled one.
        Assert.True(inPatients.RequestDischarge(ipNo, "N001", "2027/01/07", "", "E"))
        Assert.Equal("07/01/2027", inPatients.DischargeDetail(ipNo).Rows(0)("DischargeDate"))
    End Sub

    <Fact>
    Public Sub PendingListsLeaveOutIssuedAndDoneRows()
        Dim ipNo As String = NewInPatient()
        ' Each list gets one pending row and one issued or done row, so only the flag filter can
        ' exclude the second one.
        Run("INSERT INTO medicine_requests (ip_no, generic_name, medicine, qty, req_date, issued) VALUES " &
            "(@p0, 'Paracetamol', 'Paracetamol Syrup', 2, '2026-12-01 10:00', false), (@p0, 'Ondansetron', 'Ondansetron Syrup', 1, now(), true)", ipNo)
        Run("INSERT INTO procedure_orders (ip_no, procedure_name, qty, req_date, done) VALUES " &
            "(@p0, 'Nebulization', 3, '2026-12-01 11:00', false), (@p0, 'Dressing', 1, now(), true)", ipNo)
        Dim medicines As DataTable = inPatients.LoadPendingMedicineList(ipNo)
        Assert.Equal(1, medicines.Rows.Count)
        ' ItemArray follows the SELECT's column order, and qty must map to Integer for 2 to match.
        Assert.Equal(New Object() {"Paracetamol", "Paracetamol Syrup", 2, New Date(2026, 12, 1, 10, 0, 0)}, medicines.Rows(0).ItemArray)
        Dim procedures As DataTable = inPatients.LoadPendingProcedureList(ipNo)
        Assert.Equal(1, procedures.Rows.Count)
        Assert.Equal(New Object() {"Nebulization", 3, New Date(2026, 12, 1, 11, 0, 0)}, procedures.Rows(0).ItemArray)
    End Sub

    <Fact>
    Public Sub RefundListHasTheColumnsThePageReads()
        Dim ipNo As String = NewInPatient()
        Run("INSERT INTO refund_requests (ip_no, req_date, item_desc, mrp, batch_no, qty, loose, returned_qty) VALUES " &
            "(@p0, '2026-12-02 08:15', 'ORS Sachet', 21.5, 'OR118', 3, 1, 2)", ipNo)
        Dim refunds As DataTable = New NSMedRefundReqBLL().LoadRefundList(ipNo, "", Nothing)
        ' MRP comes back as Decimal 21.5D. RefReqDate is formatted text, while MRD_DATE keeps the
        ' raw timestamp.
        Assert.Equal(New Object() {"02/12/2026 08:15", "ORS Sachet", 21.5D, "OR118", 3, 1, 2, New Date(2026, 12, 2, 8, 15, 0)}, refunds.Rows(0).ItemArray)
        Assert.Equal({"RefReqDate", "ITC_desc", "ITN_MRP", "ITC_BATCHNO", "MRN_QTY", "MRN_LOOSE", "BDN_RETQTY", "MRD_DATE"},
                     refunds.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
    End Sub

    <Fact>
    Public Sub ChecklistIsCompleteOnlyWhenEveryMandatoryPageIsFilled()
        Dim ipNo As String = NewInPatient()
        Dim formCode As String = NewCode()
        Dim checklist As New MandatoryPageParameterSettingBLL
        Run("INSERT INTO form_pages VALUES (@p0, 'A', true), (@p0, 'B', true), (@p0, 'C', false)", formCode)
        Run("INSERT INTO form_entries VALUES (@p0, 'A', @p1, 'IP'), (@p0, 'B', @p1, 'OP')", formCode, ipNo)
        ' Page B is filled only for ref type OP, so the query still returns B for IP and the check
        ' fails.
        Assert.False(checklist.ValidateMandatoryPages(formCode, ipNo, "IP"))
        Run("INSERT INTO form_entries VALUES (@p0, 'B', @p1, 'IP')", formCode, ipNo)
        Assert.True(checklist.ValidateMandatoryPages(formCode, ipNo, "IP"))
    End Sub

End Class
