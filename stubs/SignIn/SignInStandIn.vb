''' <summary>
''' Stand-in for the hospital system's sign-in page, which is not part of this project.
''' GET shows a form for a user code and a hospital code; POST puts them into Session("UserCode") and Session("HoCode")
''' and sends the browser back to ReturnUrl. No password and no user table check.
''' </summary>
Public Class SignInStandIn
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal Context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim ReturnUrl As String = If(Context.Request("ReturnUrl"), "/")
        If Context.Request.HttpMethod = "POST" Then
            Context.Session("UserCode") = Context.Request.Form("UserCode")
            Context.Session("HoCode") = Context.Request.Form("HoCode")
            Context.Response.Redirect(If(ReturnUrl.StartsWith("/"), ReturnUrl, "/"), False)
            Return
        End If
        Context.Response.ContentType = "text/html"
        Context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><h3>Sign in (stand-in)</h3>" &
            "<form method=""post"" action=""?ReturnUrl=" & HttpUtility.UrlEncode(ReturnUrl) & """>" &
            "<p><label>User code <input name=""UserCode"" id=""UserCode"" /></label></p>" &
            "<p><label>Hospital code <input name=""HoCode"" id=""HoCode"" /></label></p>" &
            "<p><input type=""submit"" id=""btnSignIn"" value=""Sign in"" /></p></form></body></html>")
    End Sub
End Class
