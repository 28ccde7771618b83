Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' The pages of a form that must be filled before the work the form guards can go on.
    ''' </summary>
    Public Class MandatoryPageParameterSettingBLL

        ''' <summary>
        ''' True when every page set as mandatory for formCode has been filled for (refNo, refType).
        ''' </summary>
        Public Function ValidateMandatoryPages(ByVal formCode As String, ByVal refNo As String, ByVal refType As String) As Boolean
            Return FillTable("SELECT p.page_code FROM form_pages p WHERE p.form_code = @formCode AND p.mandatory " &
                "AND NOT EXISTS (SELECT 1 FROM form_entries e WHERE e.form_code = p.form_code AND e.page_code = p.page_code " &
                "AND e.ref_no = @refNo AND e.ref_type = @refType)",
                New NpgsqlParameter("formCode", formCode), New NpgsqlParameter("refNo", refNo), New NpgsqlParameter("refType", refType)).Rows.Count = 0
        End Function

    End Class

End Namespace
