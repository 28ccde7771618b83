''' <summary>
''' Rows that each test makes for itself in the site's PostgreSQL database.
''' </summary>
Module TestData

    ''' <summary>Runs one statement; values(i) is the parameter @p{i}.</summary>
    Sub Run(ByVal sql As String, ByVal ParamArray values() As Object)
        Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("WardDb").ConnectionString),
              command As New NpgsqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("p" & i, values(i))
            Next
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    Function NewCode() As String
        Return "T" & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    ''' <summary>
    ''' A girl admitted on 13/12/2026 at 09:30, 3 years and 12 days old that day, with a doctor of her own;
    ''' the patient, doctor and IP no all take the returned code.
    ''' </summary>
    Function NewInPatient() As String
        Dim code As String = NewCode()
        Run("INSERT INTO patients VALUES (@p0, 'Test Patient', 'F', '2023-12-01')", code)
        Run("INSERT INTO doctors VALUES (@p0, 'Test Doctor ' || @p0)", code)
        Run("INSERT INTO admissions (ip_no, pt_no, doc_code, admit_date, nursing_station, room_type, bed_no) " &
            "VALUES (@p0, @p0, @p0, '2026-12-13 09:30', 'NS-Test', 'Test Ward', 'B-1')", code)
        Return code
    End Function

End Module
