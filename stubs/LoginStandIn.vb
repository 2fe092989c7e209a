''' <summary>
''' Stand-in for the larger program's sign-in page (~/Login.aspx), where GenFunction.CheckSession
''' sends a request without a user. It asks for user code, user name, HoCode and OutletCode, keeps
''' them in the Session keys the pages read, and returns to the page that sent the request. It
''' checks no password.
''' </summary>
Public Class LoginStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return False
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim request As HttpRequest = context.Request
        Dim returnUrl As String = If(request("ReturnUrl"), "~/")
        If request.HttpMethod = "POST" AndAlso request.Form("UserCode") <> "" Then
            For Each key As String In {"UserCode", "UserName", "HoCode", "OutletCode"}
                If request.Form(key) <> "" Then context.Session(key) = request.Form(key)
            Next
            context.Response.Redirect(returnUrl)
            Return
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><h3>Sign in (stand-in)</h3><form method='post'>" &
            "<input type='hidden' name='ReturnUrl' value='" & HttpUtility.HtmlAttributeEncode(returnUrl) & "' />" &
            "<p>User code <input name='UserCode' /></p><p>User name <input name='UserName' /></p>" &
            "<p>HoCode <input name='HoCode' /></p><p>OutletCode <input name='OutletCode' /></p>" &
            "<p><input type='submit' value='Sign in' /></p></form></body></html>")
    End Sub
End Class
