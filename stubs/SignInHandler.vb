''' <summary>
''' Stand-in for the hospital's sign-in: SignIn.axd?UserCode=...&amp;ReturnUrl=... puts the user
''' code into Session("UserCode"), as the real sign-in does, and goes on to the return URL.
''' </summary>
Public Class SignInHandler
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        context.Session("UserCode") = context.Request.QueryString("UserCode")
        context.Response.Redirect(context.Request.QueryString("ReturnUrl"), False)
    End Sub

End Class
