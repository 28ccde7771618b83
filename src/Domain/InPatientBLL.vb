Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' An in-patient's admission, its discharge request and its pending orders.
    ''' </summary>
    Public Class InPatientBLL

        ''' <summary>
        ''' One row for the admission. The age parts are the patient's age on the admission day.
        ''' </summary>
        Public Function GetInPatientInfo(ByVal ipNo As String) As DataTable
            Return FillTable("SELECT a.admit_date AS ""AdmitDate"", p.gender AS ""Gender"", " &
                "date_part('year', age(a.admit_date::date, p.birth_date))::int AS ""YearAge"", " &
                "date_part('month', age(a.admit_date::date, p.birth_date))::int AS ""MonthAge"", " &
                "date_part('day', age(a.admit_date::date, p.birth_date))::int AS ""DayAge"", " &
                "p.name AS ""PatientName"", d.doc_name AS ""DoctorName"", a.nursing_station AS ""NursingStation"", " &
                "a.room_type AS ""RoomType"", a.room AS ""RMC_DESC"", a.bed_no AS ""BedNo"", " &
                "a.ipc_dicreqstatus AS ""IPC_DICREQSTATUS"", a.ipc_status AS ""IPC_STATUS"" " &
                "FROM admissions a JOIN patients p ON p.pt_no = a.pt_no JOIN doctors d ON d.doc_code = a.doc_code " &
                "WHERE a.ip_no = @ipNo", New NpgsqlParameter("ipNo", ipNo))
        End Function

        ''' <summary>
        ''' The pending request's date as dd/MM/yyyy text and its reason code.
        ''' </summary>
        Public Function DischargeDetail(ByVal ipNo As String) As DataTable
            Return FillTable("SELECT to_char(discharge_date, 'DD/MM/YYYY') AS ""DischargeDate"", reason AS ""DischReason"" " &
                "FROM discharge_requests WHERE ip_no = @ipNo AND cancelled_at IS NULL", New NpgsqlParameter("ipNo", ipNo))
        End Function

        ''' <summary>
        ''' The pending request's reason code and the name of the doctor chosen for it, if any.
        ''' </summary>
        Public Function GetDischargeDetails(ByVal ipNo As String) As DataTable
            Return FillTable("SELECT r.reason AS ""DISCH_REASON"", d.doc_name AS ""DOC_NAME"" " &
                "FROM discharge_requests r LEFT JOIN doctors d ON d.doc_code = r.doc_code " &
                "WHERE r.ip_no = @ipNo AND r.cancelled_at IS NULL", New NpgsqlParameter("ipNo", ipNo))
        End Function

        ''' <summary>
        ''' Saves a request for dischargeDate (yyyy/MM/dd) and marks it pending on the admission.
        ''' Returns False, changing nothing, when a request is already pending.
        ''' </summary>
        Public Function RequestDischarge(ByVal ipNo As String, ByVal userCode As String, ByVal dischargeDate As String, ByVal doctorCode As String, ByVal reason As String) As Boolean
            Return Execute("WITH a AS (UPDATE admissions SET ipc_dicreqstatus = 'Y' WHERE ip_no = @ipNo AND ipc_dicreqstatus = 'N' RETURNING ip_no) " &
                "INSERT INTO discharge_requests (ip_no, discharge_date, reason, doc_code, requested_by, requested_at) " &
                "SELECT ip_no, @dischargeDate, @reason, NULLIF(@doctorCode, ''), @userCode, now() FROM a",
                New NpgsqlParameter("ipNo", ipNo), New NpgsqlParameter("userCode", userCode),
                New NpgsqlParameter("dischargeDate", DateTime.ParseExact(dischargeDate, "yyyy/MM/dd", CultureInfo.InvariantCulture).Date),
                New NpgsqlParameter("doctorCode", doctorCode), New NpgsqlParameter("reason", reason)) = 1
        End Function

        ''' <summary>
        ''' Marks the pending request cancelled by userCode. Returns False when none is pending.
        ''' </summary>
        Public Function CancelDischargeRequset(ByVal ipNo As String, ByVal userCode As String) As Boolean
            Return Execute("WITH a AS (UPDATE admissions SET ipc_dicreqstatus = 'N' WHERE ip_no = @ipNo AND ipc_dicreqstatus = 'Y' RETURNING ip_no) " &
                "UPDATE discharge_requests r SET cancelled_by = @userCode, cancelled_at = now() " &
                "FROM a WHERE r.ip_no = a.ip_no AND r.cancelled_at IS NULL",
                New NpgsqlParameter("ipNo", ipNo), New NpgsqlParameter("userCode", userCode)) > 0
        End Function

        ''' <summary>Medicine requests for the IP that the pharmacy has not issued yet.</summary>
        Public Function LoadPendingMedicineList(ByVal ipNo As String) As DataTable
            Return FillTable("SELECT generic_name AS ""GenericName"", medicine AS ""Medicine"", qty AS ""QTY"", req_date AS ""REQDATE"" " &
                "FROM medicine_requests WHERE ip_no = @ipNo AND NOT issued ORDER BY req_date", New NpgsqlParameter("ipNo", ipNo))
        End Function

        ''' <summary>Procedures ordered for the IP and not done yet.</summary>
        Public Function LoadPendingProcedureList(ByVal ipNo As String) As DataTable
            Return FillTable("SELECT procedure_name AS ""PROCEDURE"", qty AS ""QTY"", req_date AS ""REQDATE"" " &
                "FROM procedure_orders WHERE ip_no = @ipNo AND NOT done ORDER BY req_date", New NpgsqlParameter("ipNo", ipNo))
        End Function

    End Class

End Namespace
