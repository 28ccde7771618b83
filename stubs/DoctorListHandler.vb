''' <summary>
''' Stand-in for the hospital's doctor directory lookup: DoctorList.axd?term=... answers the
''' doctors whose name contains the term, from the doctors table, as JSON suggestions
''' [{"label": name, "value": code}] for the page's doctor box.
''' </summary>
Public Class DoctorListHandler
    Implements IHttpHandler

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim doctors As New List(Of Dictionary(Of String, String))
        Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("WardDb").ConnectionString),
              command As New NpgsqlCommand("SELECT doc_code, doc_name FROM doctors WHERE doc_name ILIKE '%' || @term || '%' ORDER BY doc_name LIMIT 20", connection)
            command.Parameters.AddWithValue("term", If(context.Request.QueryString("term"), ""))
            connection.Open()
            Using reader As NpgsqlDataReader = command.ExecuteReader()
                While reader.Read()
                    doctors.Add(New Dictionary(Of String, String) From {{"label", reader.GetString(1)}, {"value", reader.GetString(0)}})
                End While
            End Using
        End Using
        context.Response.ContentType = "application/json"
        context.Response.Write(New JavaScriptSerializer().Serialize(doctors))
    End Sub

End Class
