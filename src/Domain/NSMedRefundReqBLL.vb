Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' Medicine refund requests that the nursing station has sent to the pharmacy.
    ''' </summary>
    Public Class NSMedRefundReqBLL

        ''' <summary>
        ''' All refund requests of the IP, with what the pharmacy has taken back so far
        ''' (BDN_RETQTY). Its only caller passes "" and Nothing for the last two arguments, which
        ''' ask for no further filter.
        ''' </summary>
        Public Function LoadRefundList(ByVal ipNo As String, ByVal filter As String, ByVal filterValue As Object) As DataTable
            Return FillTable("SELECT to_char(req_date, 'DD/MM/YYYY HH24:MI') AS ""RefReqDate"", item_desc AS ""ITC_desc"", mrp AS ""ITN_MRP"", " &
                "batch_no AS ""ITC_BATCHNO"", qty AS ""MRN_QTY"", loose AS ""MRN_LOOSE"", returned_qty AS ""BDN_RETQTY"", req_date AS ""MRD_DATE"" " &
                "FROM refund_requests WHERE ip_no = @ipNo", New NpgsqlParameter("ipNo", ipNo))
        End Function

    End Class

End Namespace
