Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' Runs the data layer's SQL against PostgreSQL through the WardDb connection string in
    ''' web.config. Values always go in as parameters.
    ''' </summary>
    Friend Module DataAccess

        Private Function NewCommand(ByVal sql As String, ByVal parameters() As NpgsqlParameter) As NpgsqlCommand
            Dim command As New NpgsqlCommand(sql, New NpgsqlConnection(ConfigurationManager.ConnectionStrings("WardDb").ConnectionString))
            command.Parameters.AddRange(parameters)
            Return command
        End Function

        Function FillTable(ByVal sql As String, ByVal ParamArray parameters() As NpgsqlParameter) As DataTable
            Dim table As New DataTable
            Using command As NpgsqlCommand = NewCommand(sql, parameters), connection As NpgsqlConnection = command.Connection, adapter As New NpgsqlDataAdapter(command)
                adapter.Fill(table)
            End Using
            Return table
        End Function

        ''' <summary>Returns the number of rows the statement changed.</summary>
        Function Execute(ByVal sql As String, ByVal ParamArray parameters() As NpgsqlParameter) As Integer
            Using command As NpgsqlCommand = NewCommand(sql, parameters), connection As NpgsqlConnection = command.Connection
                connection.Open()
                Return command.ExecuteNonQuery()
            End Using
        End Function

    End Module

End Namespace
